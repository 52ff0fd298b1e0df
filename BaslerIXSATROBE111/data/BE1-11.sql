-- Device database of the BE1-11 plug-in (ProgramData.DATABASE_FILENAME = BE1-11.dat).
-- The build runs this text through sqlite3 into bin/Data/BE1-11.dat (Directory.Build.targets), which the plug-in
-- reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.
-- A setting of each settings group is named <name>.Group# (# is the group, 0-3), as the code names them and as
-- Tools > Copy Settings Group (BaslerIXSATROMainLibrary CopySettingsGroupController) finds them.

-- The shared tables are in BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- Plug-in tables. BaslerIXSATRODataLibrary BinaryPointCollection and Domain's binary-point CSV export (BPI order; points whose
-- IMApplicationField holds the application letter are left out of that letter's file).
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');
-- Default logic of the motor application (BaslerIXSATRODataLibrary LogicDataCollection: DefaultLogicData_<app>_V<logic version>).
CREATE TABLE DefaultLogicData_M_V1 (GroupNumber INTEGER NOT NULL, PLCCode TEXT NOT NULL, PLCCodeCCValue INTEGER NOT NULL,
    PLCCodeApplicationOption TEXT NOT NULL DEFAULT '', LogicPicFile BLOB);
-- BaslerIXSATROScreenLibrary BaseStyleNumberController: the style chart (one row per option of a style character).
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');
-- BaslerIXSATROMainLibrary GridSettingsCollection (Domain.InitializeAlarmRules / InitializeTargetRules): the alarm and target lists,
-- one row a binary point (NodeAddress dotted, parents first; Description empty takes the binary point's name).
CREATE TABLE AlarmSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE TargetSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE MeteringTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);

-- ===================================================================================================
-- Rows: the BE1-11
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('None', '', ''), ('Volts', 'V', 'V'), ('Amps', 'A', 'A'),
    ('Degrees', 'deg', 'deg'), ('Milliseconds', 'ms', 's'), ('Ohms', 'Ohms', 'Ohms'), ('Miles', 'mi', 'mi'),
    ('Minutes', 'min', 'min'), ('Watts', 'W', 'W');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('A', 'A'), ('deg', 'deg'), ('ms', 'ms'), ('Ohms', 'Ohms'), ('mi', 'mi'), ('min', 'min'), ('W', 'W');
-- A setting with a fractional step names the display range of its unit (ElementAttributes.DisplayRangeAttribute):
-- shown with up to 7 significant digits and the decimals of its step, and the decimal point taken (FormatUtils "R7");
-- amps take the metering's MeterAmps.
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('None', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'None'),
    ('Volts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Volts'),
    ('Degrees', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Degrees'),
    ('Ohms', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Ohms'),
    ('Miles', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Miles');

-- Types, ranges and units of the settings (Group = ObjectDefinitions.ElementAttribute; a number needs a Units row).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('StyleChar', 'StyleChar', 'String', '', '', '', '', ''),
    ('PtConnection', 'PtConnection', 'Byte', '0', '8', '1', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Ratio', 'Ratio', 'Single', '1', '50000', '0.01', 'None', 'None'),
    ('Tap', 'Tap', 'Single', '0.5', '20', '0.01', 'Amps', 'MeterAmps'),
    ('Voltage', 'Voltage', 'Single', '1', '600', '0.1', 'Volts', 'Volts'),
    ('Current', 'Current', 'Single', '0.5', '10', '0.01', 'Amps', 'MeterAmps'),
    ('Pickup', 'Pickup', 'Single', '0', '150', '0.01', 'Amps', 'MeterAmps'),
    ('Angle', 'Angle', 'Single', '-360', '360', '0.1', 'Degrees', 'Degrees'),
    ('Impedance', 'Impedance', 'Single', '0', '200', '0.01', 'Ohms', 'Ohms'),
    ('Length', 'Length', 'Single', '0.01', '600', '0.01', 'Miles', 'Miles'),
    ('PF', 'PF', 'Single', '0', '1', '0.01', 'None', 'None'),
    ('Time', 'Time', 'UINT32', '0', '600000', '1', 'Milliseconds', ''),
    ('VoltsPerHertz', 'VoltsPerHertz', 'Single', '0.5', '6', '0.01', 'None', 'None'),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'None', ''),
    ('Number', 'Number', 'Single', '0', '100000', '0.01', 'None', 'None'),
    ('Minutes', 'Minutes', 'UINT16', '0', '60', '1', 'Minutes', ''),
    ('Power', 'Power', 'Single', '0', '100000', '1', 'Watts', '');

-- The application versions this plug-in knows (CC value -> version).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AppVersionList', 0, '14', '1.14.00'),
    ('AppVersionListTestMode', 0, '14', '1.14.00.00.14'),
    ('PtConnection', 0, '0', 'AB'), ('PtConnection', 1, '1', 'BC'), ('PtConnection', 2, '2', 'CA'),
    ('PtConnection', 3, '3', 'AN'), ('PtConnection', 4, '4', 'BN'), ('PtConnection', 5, '5', 'CN'),
    ('PtConnection', 6, '7', '3W-D'), ('PtConnection', 7, '8', '4W-Y'),
    ('OnOffList', 0, '0', 'Disabled'), ('OnOffList', 1, '1', 'Enabled'),
    ('NomFrequencyList', 0, '60', '60 Hz'), ('NomFrequencyList', 1, '50', '50 Hz'),
    ('PhaseRotationList', 0, '0', 'ABC'), ('PhaseRotationList', 1, '1', 'ACB'),
    ('PowerPolarityList', 0, '0', 'Forward'), ('PowerPolarityList', 1, '1', 'Reverse'),
    ('PPPNList', 0, '0', 'PN'), ('PPPNList', 1, '1', 'PP'),
    ('BusCTList', 0, '0', 'CT Circuit 1'), ('BusCTList', 1, '1', 'CT Circuit 2'),
    ('CTConnectionList', 0, '0', 'WYE'), ('CTConnectionList', 1, '1', 'DAB'), ('CTConnectionList', 2, '2', 'DAC'),
    ('ZeroSequenceModeList', 0, '0', 'V0IN'), ('ZeroSequenceModeList', 1, '1', 'V0IG'), ('ZeroSequenceModeList', 2, '2', 'VXIN'),
    ('ZeroSequenceModeList', 3, '3', 'VXIG'),
    ('VoltsPerHertzCurveList', 0, '0', '(t=TD/(M-1)^0.5)'), ('VoltsPerHertzCurveList', 1, '1', '(t=TD/(M-1)^1)'),
    ('VoltsPerHertzCurveList', 2, '2', '(t=TD/(M-1)^2)'),
    ('_79ModeList', 0, '0', 'Disabled'), ('_79ModeList', 1, '1', 'Power Up to Lockout'), ('_79ModeList', 2, '2', 'Power Up to Close'),
    ('BkrMonModeList', 0, '0', 'Disabled'), ('BkrMonModeList', 1, '1', 'I'), ('BkrMonModeList', 2, '2', 'I^2'),
    ('BkrAlarmTypeList', 0, '0', 'Disabled'), ('BkrAlarmTypeList', 1, '1', 'Duty'), ('BkrAlarmTypeList', 2, '2', 'Operations'),
    ('BkrAlarmTypeList', 3, '3', 'Clearing Time');

-- Generated screens (BaslerIXSATROAutoGenLibrary): DeviceInfoView (DeviceInfoController) and CTVTView (CTVTController); a control's
-- name is the part after the dot.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DeviceInfoView', '', 1, 1, 0),
    ('CTVTView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'DIGroup', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppVerList', 'ComboBox', 1, 'Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppVersion', 'ReadOnlyTextBox', 2, 'Application Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppBuild', 'ReadOnlyTextBox', 3, 'Application Build', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupBootVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppPartNo', 'ReadOnlyTextBox', 5, 'Part Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupModelNo', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupSerialNo', 'ReadOnlyTextBox', 7, 'Serial Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupStyleNumber', 'ReadOnlyTextBox', 8, 'Style Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupLangVersion', 'ReadOnlyTextBox', 9, 'Language Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupLangPartNo', 'ReadOnlyTextBox', 10, 'Language Part Number', -1, 'M'),
    ('CTVTView', 'CT1', 'GroupBox', 0, 'CT Circuit 1', -1, 'M'),
    ('CTVTView', 'CT1.CT1Ratio', 'NumericTextBox', 1, 'Phase CT Ratio', -1, 'M'),
    ('CTVTView', 'CT1.CT1GroundRatio', 'NumericTextBox', 2, 'Ground CT Ratio', -1, 'M'),
    ('CTVTView', 'CT1.CT1Tap', 'NumericTextBox', 3, 'Tap', -1, 'M'),
    ('CTVTView', 'CT1.CT1Connection', 'ComboBox', 4, 'Connection', -1, 'M'),
    ('CTVTView', 'CT2', 'GroupBox', 5, 'CT Circuit 2', -1, 'M'),
    ('CTVTView', 'CT2.CT2Ratio', 'NumericTextBox', 6, 'Phase CT Ratio', -1, 'M'),
    ('CTVTView', 'CT2.CT2GroundRatio', 'NumericTextBox', 7, 'Ground CT Ratio', -1, 'M'),
    ('CTVTView', 'CT2.CT2Tap', 'NumericTextBox', 8, 'Tap', -1, 'M'),
    ('CTVTView', 'CT2.CT2Connection', 'ComboBox', 9, 'Connection', -1, 'M'),
    ('CTVTView', 'Bus', 'GroupBox', 10, 'Bus CT', -1, 'M'),
    ('CTVTView', 'Bus.BusCTSource', 'ComboBox', 11, 'CT Source', -1, 'M'),
    ('CTVTView', 'PhaseVT', 'GroupBox', 12, 'Phase VT', -1, 'M'),
    ('CTVTView', 'PhaseVT.PhaseVTConnection', 'ComboBox', 13, 'Connection', -1, 'M'),
    ('CTVTView', 'PhaseVT.PhaseVTRatio', 'NumericTextBox', 14, 'Ratio', -1, 'M'),
    ('CTVTView', 'PhaseVT.PhaseVT27_59Mode', 'ComboBox', 15, '27/59 Mode', -1, 'M'),
    ('CTVTView', 'PhaseVT.PhaseVT27RMode', 'ComboBox', 16, '27R Mode', -1, 'M'),
    ('CTVTView', 'AuxVT', 'GroupBox', 17, 'Aux VT', -1, 'M'),
    ('CTVTView', 'AuxVT.AuxVTConnection', 'ComboBox', 18, 'Connection', -1, 'M'),
    ('CTVTView', 'AuxVT.AuxVTRatio', 'NumericTextBox', 19, 'Ratio', -1, 'M');

-- Breaker monitoring and demands (generated; BreakerMonitoringController, DemandsController, AlarmSummaryController).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BreakerMonitoringView', '', 1, 1, 0),
    ('DemandsView', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('BreakerMonitoringView', 'BM', 'GroupBox', 0, 'Breaker Monitoring', -1, 'M'),
    ('BreakerMonitoringView', 'BM.BMMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('BreakerMonitoringView', 'BM.BMSource', 'ComboBox', 2, 'CT Source', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Exponent', 'NumericTextBox', 3, 'Exponent', -1, 'M'),
    ('BreakerMonitoringView', 'BM.MaxDuty', 'NumericTextBox', 4, 'Maximum Duty', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm1Type', 'ComboBox', 5, 'Alarm 1 Type', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm1Threshold', 'NumericTextBox', 6, 'Alarm 1 Threshold', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm2Type', 'ComboBox', 7, 'Alarm 2 Type', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm2Threshold', 'NumericTextBox', 8, 'Alarm 2 Threshold', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm3Type', 'ComboBox', 9, 'Alarm 3 Type', -1, 'M'),
    ('BreakerMonitoringView', 'BM.Alarm3Threshold', 'NumericTextBox', 10, 'Alarm 3 Threshold', -1, 'M'),
    ('DemandsView', 'Intervals', 'GroupBox', 0, 'Demand Intervals', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalPhase', 'NumericTextBox', 1, 'Phase Interval', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalNeutral', 'NumericTextBox', 2, 'Neutral Interval', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalNegSeq', 'NumericTextBox', 3, 'Negative-Sequence Interval', -1, 'M'),
    ('DemandsView', 'Current1', 'GroupBox', 4, 'CT Circuit 1 Thresholds', -1, 'M'),
    ('DemandsView', 'Current1.CurrentPhase', 'NumericTextBox', 5, 'Phase Current', -1, 'M'),
    ('DemandsView', 'Current1.CurrentNeutral', 'NumericTextBox', 6, 'Neutral Current', -1, 'M'),
    ('DemandsView', 'Current1.CurrentNegSeq', 'NumericTextBox', 7, 'Negative-Sequence Current', -1, 'M'),
    ('DemandsView', 'Current2', 'GroupBox', 8, 'CT Circuit 2 Thresholds', -1, 'M'),
    ('DemandsView', 'Current2.Current2Phase', 'NumericTextBox', 9, 'Phase Current', -1, 'M'),
    ('DemandsView', 'Current2.Current2Neutral', 'NumericTextBox', 10, 'Neutral Current', -1, 'M'),
    ('DemandsView', 'Current2.Current2NegSeq', 'NumericTextBox', 11, 'Negative-Sequence Current', -1, 'M'),
    ('DemandsView', 'Power', 'GroupBox', 12, 'Power Thresholds', -1, 'M'),
    ('DemandsView', 'Power.RealPowerForward', 'NumericTextBox', 13, 'Forward Watts', -1, 'M'),
    ('DemandsView', 'Power.RealPowerReverse', 'NumericTextBox', 14, 'Reverse Watts', -1, 'M'),
    ('DemandsView', 'Power.ReactivePowerForward', 'NumericTextBox', 15, 'Forward Vars', -1, 'M'),
    ('DemandsView', 'Power.ReactivePowerReverse', 'NumericTextBox', 16, 'Reverse Vars', -1, 'M'),
    ('DemandsView', 'Power.ApparentPowerSPos', 'NumericTextBox', 17, 'Apparent Power', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BreakerMonitori:BMMode', 2, 'BreakerMonitor.Mode', '600400000', 'List', 'Mode', 1, 6, 'BkrMonModeList', 1),
    ('BreakerMonitori:BMSource', 2, 'BreakerMonitor.Source', '600400001', 'List', 'CT Source', 1, 6, 'BusCTList', 1),
    ('BreakerMonitori:Exponent', 2, 'BreakerMonitor.Exponent', '600400002', 'Number', 'Exponent', 1, 6, '', 1),
    ('BreakerMonitori:MaxDuty', 2, 'BreakerMonitor.MaxDuty', '600400003', 'Number', 'Maximum Duty', 1, 6, '', 1),
    ('BreakerMonitori:Alarm1Type', 2, 'BreakerAlarm1.Type', '600400012', 'List', 'Alarm 1 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm1Threshold', 2, 'BreakerAlarm1.Threshold', '600400013', 'Number', 'Alarm 1 Threshold', 1, 6, '', 1),
    ('BreakerMonitori:Alarm2Type', 2, 'BreakerAlarm2.Type', '600400014', 'List', 'Alarm 2 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm2Threshold', 2, 'BreakerAlarm2.Threshold', '600400015', 'Number', 'Alarm 2 Threshold', 1, 6, '', 1),
    ('BreakerMonitori:Alarm3Type', 2, 'BreakerAlarm3.Type', '600400016', 'List', 'Alarm 3 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm3Threshold', 2, 'BreakerAlarm3.Threshold', '600400017', 'Number', 'Alarm 3 Threshold', 1, 6, '', 1),
    ('DemandsView____:IntervalPhase', 2, 'Demand.IntervalPhase', '600410000', 'Minutes', 'Phase Interval', 1, 6, '', 1),
    ('DemandsView____:IntervalNeutral', 2, 'Demand.IntervalNeutral', '600410001', 'Minutes', 'Neutral Interval', 1, 6, '', 1),
    ('DemandsView____:IntervalNegSeq', 2, 'Demand.IntervalNegSeq', '600410002', 'Minutes', 'Negative-Sequence Interval', 1, 6, '', 1),
    ('DemandsView____:CurrentPhase', 2, 'Demand.CurrentPhase', '600410010', 'Pickup', 'Phase Current', 1, 6, '', 1),
    ('DemandsView____:CurrentNeutral', 2, 'Demand.CurrentNeutral', '600410011', 'Pickup', 'Neutral Current', 1, 6, '', 1),
    ('DemandsView____:CurrentNegSeq', 2, 'Demand.CurrentNegSeq', '600410012', 'Pickup', 'Negative-Sequence Current', 1, 6, '', 1),
    ('DemandsView____:Current2Phase', 2, 'Demand.Current2Phase', '600410020', 'Pickup', 'Phase Current', 1, 6, '', 1),
    ('DemandsView____:Current2Neutral', 2, 'Demand.Current2Neutral', '600410021', 'Pickup', 'Neutral Current', 1, 6, '', 1),
    ('DemandsView____:Current2NegSeq', 2, 'Demand.Current2NegSeq', '600410022', 'Pickup', 'Negative-Sequence Current', 1, 6, '', 1),
    ('DemandsView____:RealPowerForward', 2, 'Demand.RealPowerForward', '600410030', 'Power', 'Forward Watts', 1, 6, '', 1),
    ('DemandsView____:RealPowerReverse', 2, 'Demand.RealPowerReverse', '600410031', 'Power', 'Reverse Watts', 1, 6, '', 1),
    ('DemandsView____:ReactivePowerForward', 2, 'Demand.ReactivePowerForward', '600410032', 'Power', 'Forward Vars', 1, 6, '', 1),
    ('DemandsView____:ReactivePowerReverse', 2, 'Demand.ReactivePowerReverse', '600410033', 'Power', 'Reverse Vars', 1, 6, '', 1),
    ('DemandsView____:ApparentPowerSPos', 2, 'Demand.ApparentPowerSPos', '600410034', 'Power', 'Apparent Power', 1, 6, '', 1),
    ('Remote_Module_1.Enable_Module', 2, 'Remote_Module_1.Enable_Module', '600600000', 'OnOff', 'RTD Module 1', 1, 6, 'OnOffList', 1),
    ('Remote_Module_2.Enable_Module', 2, 'Remote_Module_2.Enable_Module', '600601000', 'OnOff', 'RTD Module 2', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('BreakerMonitor.Mode', '0'), ('BreakerMonitor.Source', '0'), ('BreakerMonitor.Exponent', '2'), ('BreakerMonitor.MaxDuty', '0'), ('BreakerAlarm1.Type', '0'), ('BreakerAlarm1.Threshold', '0'),
    ('BreakerAlarm2.Type', '0'), ('BreakerAlarm2.Threshold', '0'), ('BreakerAlarm3.Type', '0'), ('BreakerAlarm3.Threshold', '0'), ('Demand.IntervalPhase', '15'), ('Demand.IntervalNeutral', '15'),
    ('Demand.IntervalNegSeq', '15'), ('Demand.CurrentPhase', '0'), ('Demand.CurrentNeutral', '0'), ('Demand.CurrentNegSeq', '0'), ('Demand.Current2Phase', '0'), ('Demand.Current2Neutral', '0'),
    ('Demand.Current2NegSeq', '0'), ('Demand.RealPowerForward', '0'), ('Demand.RealPowerReverse', '0'), ('Demand.ReactivePowerForward', '0'), ('Demand.ReactivePowerReverse', '0'), ('Demand.ApparentPowerSPos', '0'),
    ('Remote_Module_1.Enable_Module', '0'), ('Remote_Module_2.Enable_Module', '0');

-- 24 volts/hertz (BaslerIXSATROScreenLibrary _24View, _24Controller; group settings, key G + 0100xxx).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_24View________:uiMode', 3, '_24.Mode.Group#', '10100000,20100000,30100000,40100000', 'List', '24 Mode', 1, 6, 'OnOffList', 1),
    ('_24View________:uiITPickup', 3, '_24.ITPickup.Group#', '10100001,20100001,30100001,40100001', 'VoltsPerHertz', 'Inverse Time Pickup', 1, 6, '', 1),
    ('_24View________:uiDTPickup1', 3, '_24.DTPickup1.Group#', '10100002,20100002,30100002,40100002', 'VoltsPerHertz', 'Definite Time Pickup 1', 1, 6, '', 1),
    ('_24View________:uiDTPickup2', 3, '_24.DTPickup2.Group#', '10100003,20100003,30100003,40100003', 'VoltsPerHertz', 'Definite Time Pickup 2', 1, 6, '', 1),
    ('_24View________:uiAlarmThreshold', 3, '_24.AlarmThreshold.Group#', '10100004,20100004,30100004,40100004', 'VoltsPerHertz', 'Alarm Threshold', 1, 6, '', 1),
    ('_24View________:uiITTimeDial', 3, '_24.ITTimeDial.Group#', '10100005,20100005,30100005,40100005', 'Number', 'Inverse Time Dial', 1, 6, '', 1),
    ('_24View________:uiITCurve', 3, '_24.ITCurve.Group#', '10100006,20100006,30100006,40100006', 'List', 'Inverse Time Curve', 1, 6, 'VoltsPerHertzCurveList', 1),
    ('_24View________:uiITResetDial', 3, '_24.ITResetDial.Group#', '10100007,20100007,30100007,40100007', 'Number', 'Inverse Time Reset Dial', 1, 6, '', 1),
    ('_24View________:uiDTTime1', 3, '_24.DTTime1.Group#', '10100008,20100008,30100008,40100008', 'Time', 'Definite Time 1', 1, 6, '', 1),
    ('_24View________:uiDTTime2', 3, '_24.DTTime2.Group#', '10100009,20100009,30100009,40100009', 'Time', 'Definite Time 2', 1, 6, '', 1),
    ('_24View________:uiAlarmTime', 3, '_24.AlarmTime.Group#', '10100010,20100010,30100010,40100010', 'Time', 'Alarm Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_24.Mode.Group0', '0'), ('_24.Mode.Group1', '0'), ('_24.Mode.Group2', '0'), ('_24.Mode.Group3', '0'),
    ('_24.ITPickup.Group0', '1.1'), ('_24.ITPickup.Group1', '1.1'), ('_24.ITPickup.Group2', '1.1'), ('_24.ITPickup.Group3', '1.1'),
    ('_24.DTPickup1.Group0', '1.2'), ('_24.DTPickup1.Group1', '1.2'), ('_24.DTPickup1.Group2', '1.2'), ('_24.DTPickup1.Group3', '1.2'),
    ('_24.DTPickup2.Group0', '1.3'), ('_24.DTPickup2.Group1', '1.3'), ('_24.DTPickup2.Group2', '1.3'), ('_24.DTPickup2.Group3', '1.3'),
    ('_24.AlarmThreshold.Group0', '1.05'), ('_24.AlarmThreshold.Group1', '1.05'), ('_24.AlarmThreshold.Group2', '1.05'), ('_24.AlarmThreshold.Group3', '1.05'),
    ('_24.ITTimeDial.Group0', '1'), ('_24.ITTimeDial.Group1', '1'), ('_24.ITTimeDial.Group2', '1'), ('_24.ITTimeDial.Group3', '1'),
    ('_24.ITCurve.Group0', '0'), ('_24.ITCurve.Group1', '0'), ('_24.ITCurve.Group2', '0'), ('_24.ITCurve.Group3', '0'),
    ('_24.ITResetDial.Group0', '1'), ('_24.ITResetDial.Group1', '1'), ('_24.ITResetDial.Group2', '1'), ('_24.ITResetDial.Group3', '1'),
    ('_24.DTTime1.Group0', '50'), ('_24.DTTime1.Group1', '50'), ('_24.DTTime1.Group2', '50'), ('_24.DTTime1.Group3', '50'),
    ('_24.DTTime2.Group0', '50'), ('_24.DTTime2.Group1', '50'), ('_24.DTTime2.Group2', '50'), ('_24.DTTime2.Group3', '50'),
    ('_24.AlarmTime.Group0', '50'), ('_24.AlarmTime.Group1', '50'), ('_24.AlarmTime.Group2', '50'), ('_24.AlarmTime.Group3', '50');

-- The settings the tree's screens show (ObjectID = view name padded to 15 with '_' + suffix + ':' + control).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PowerSystemView:uiNomFrequency', 2, 'System_Configure.NOM_FREQ', '500200000', 'List', 'Nominal Frequency', 1, 6, 'NomFrequencyList', 1),
    ('PowerSystemView:uiNomPhaseVoltage', 2, 'ThreePhaseBus1.Vrated', '500000010', 'Voltage', 'Nominal Phase Voltage', 1, 6, '', 1),
    ('PowerSystemView:uiNomPhaseCurrent1', 2, 'ThreePhaseBus1.Irated', '500000011', 'Current', 'Nominal Phase Current', 1, 6, '', 1),
    ('PowerSystemView:uiNomPhaseCurrent2', 2, 'PhaseCurrConfig2.Rated', '500000012', 'Current', 'Nominal Phase Current 2', 1, 6, '', 1),
    ('PowerSystemView:uiNomAuxVoltage', 2, 'ThreePhaseBus2.Vrated', '500000110', 'Voltage', 'Nominal Aux Voltage', 1, 6, '', 1),
    ('PowerSystemView:uiPhaseRotation', 2, 'System_Configure.PhaseRotation', '500200001', 'List', 'Phase Rotation', 1, 6, 'PhaseRotationList', 1),
    ('PowerSystemView:uiPowerPolarity', 2, 'System_Configure.PowerPolarity', '500200002', 'List', 'Power Direction', 1, 6, 'PowerPolarityList', 1),
    ('PowerSystemView:uiZ1Magnitude', 2, 'LineParameters.Z1Mag', '500300000', 'Impedance', 'Z1 Magnitude', 1, 6, '', 1),
    ('PowerSystemView:uiZ1Angle', 2, 'LineParameters.Z1Angle', '500300001', 'Angle', 'Z1 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiZ0Magnitude', 2, 'LineParameters.Z0Mag', '500300002', 'Impedance', 'Z0 Magnitude', 1, 6, '', 1),
    ('PowerSystemView:uiZ0Angle', 2, 'LineParameters.Z0Angle', '500300003', 'Angle', 'Z0 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiLineLength', 2, 'LineParameters.Length', '500300004', 'Length', 'Line Length', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ1Angle', 2, 'LineParameters.MTZ1Angle', '500300005', 'Angle', 'Max Torque Z1 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ2Angle', 2, 'LineParameters.MTZ2Angle', '500300006', 'Angle', 'Max Torque Z2 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ0Angle', 2, 'LineParameters.MTZ0Angle', '500300007', 'Angle', 'Max Torque Z0 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ1Angle2', 2, 'LineParameters.MTZ1Angle2', '500300008', 'Angle', 'Max Torque Z1 Angle 2', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ2Angle2', 2, 'LineParameters.MTZ2Angle2', '500300009', 'Angle', 'Max Torque Z2 Angle 2', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ0Angle2', 2, 'LineParameters.MTZ0Angle2', '500300010', 'Angle', 'Max Torque Z0 Angle 2', 1, 6, '', 1),
    ('CTVTView_______:CT1Ratio', 2, 'ThreePhaseBus1.CtPrimary', '500000005', 'Ratio', 'Phase CT Ratio', 1, 6, '', 1),
    ('CTVTView_______:CT1GroundRatio', 2, 'System_Configure.GroundCT', '500000003', 'Ratio', 'Ground CT Ratio', 1, 6, '', 1),
    ('CTVTView_______:CT1Tap', 2, 'PhaseCurrConfig1.Tap', '500000002', 'Tap', 'CT 1 Tap', 1, 6, '', 1),
    ('CTVTView_______:CT1Connection', 2, 'PhaseCurrConfig1.Connection', '500000006', 'List', 'CT 1 Connection', 1, 6, 'CTConnectionList', 1),
    ('CTVTView_______:CT2Ratio', 2, 'PhaseCurrConfig2.Ratio', '503010001', 'Ratio', 'Phase CT 2 Ratio', 1, 6, '', 1),
    ('CTVTView_______:CT2GroundRatio', 2, 'AuxCurrConfig2.Ratio', '500000103', 'Ratio', 'Ground CT 2 Ratio', 1, 6, '', 1),
    ('CTVTView_______:CT2Tap', 2, 'PhaseCurrConfig2.Tap', '500000105', 'Tap', 'CT 2 Tap', 1, 6, '', 1),
    ('CTVTView_______:CT2Connection', 2, 'PhaseCurrConfig2.Connection', '500000106', 'List', 'CT 2 Connection', 1, 6, 'CTConnectionList', 1),
    ('CTVTView_______:BusCTSource', 2, 'Bus1.PhaseCurrSource', '500000120', 'List', 'Bus Phase Current Source', 1, 6, 'BusCTList', 1),
    ('CTVTView_______:PhaseVTConnection', 2, 'ThreePhaseBus1.PtConnection', '500000001', 'List', 'Phase VT Connection', 1, 6, 'PtConnection', 1),
    ('CTVTView_______:PhaseVTRatio', 2, 'ThreePhaseBus1.PtPrimary', '500000004', 'Ratio', 'Phase VT Ratio', 1, 6, '', 1),
    ('CTVTView_______:PhaseVT27_59Mode', 2, 'System_Configure.PHASE-TO_PHASE2759', '500200007', 'List', '27/59 Mode', 1, 6, 'PPPNList', 1),
    ('CTVTView_______:PhaseVT27RMode', 2, 'System_Configure.PHASE-TO_PHASE27R', '500200008', 'List', '27R Mode', 1, 6, 'PPPNList', 1),
    ('CTVTView_______:AuxVTConnection', 2, 'ThreePhaseBus2.PtConnection', '500000101', 'List', 'Aux VT Connection', 1, 6, 'PtConnection', 1),
    ('CTVTView_______:AuxVTRatio', 2, 'ThreePhaseBus2.PtPrimary', '500000104', 'Ratio', 'Aux VT Ratio', 1, 6, '', 1),
    ('_55View________:uiMode', 3, '_55.Mode.Group#', '12300000,22300000,32300000,42300000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_55View________:uiLead', 3, '_55.Lead.Group#', '12300001,22300001,32300001,42300001', 'PF', 'Leading Power Factor', 1, 6, '', 1),
    ('_55View________:uiLag', 3, '_55.Lag.Group#', '12300002,22300002,32300002,42300002', 'PF', 'Lagging Power Factor', 1, 6, '', 1),
    ('_55View________:uiTimeDelay', 3, '_55.TimeDelay.Group#', '12300003,22300003,32300003,42300003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_60FLView______:uiBlockVoltageControl', 2, '_60FL.BlockVoltageControl', '2600000', 'OnOff', 'BlockVoltageControl', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiBlockPhase', 2, '_60FL.BlockPhase', '2600001', 'OnOff', 'BlockPhase', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiBlock3V0', 2, '_60FL.Block3V0', '2600002', 'OnOff', 'Block3V0', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiBlockV2', 2, '_60FL.BlockV2', '2600003', 'OnOff', 'BlockV2', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiBlockImpedance', 2, '_60FL.BlockImpedance', '2600004', 'OnOff', 'BlockImpedance', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiBlockPowerPF', 2, '_60FL.BlockPowerPF', '2600005', 'OnOff', 'BlockPowerPF', 1, 6, 'OnOffList', 1),
    ('_60FLView______:uiIgnoreBreakerStatus', 2, '_60FL.IgnoreBreakerStatus', '2600006', 'OnOff', 'IgnoreBreakerStatus', 1, 6, 'OnOffList', 1),
    ('_67NView_______:uiMode', 3, '_67N.Mode.Group#', '12100000,22100000,32100000,42100000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_67NView_______:ui67N_ZeroSequenceModes', 3, '_67N.ZeroSequenceMode.Group#', '12100002,22100002,32100002,42100002', 'List', 'Zero Sequence Mode', 1, 6, 'ZeroSequenceModeList', 1),
    ('_67NView_______:uiSource', 3, '_67N.Source.Group#', '12100001,22100001,32100001,42100001', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_67NView_______:uiMinFwdLoadZ', 3, '_67N.MinFwdLoadZ.Group#', '12100003,22100003,32100003,42100003', 'Impedance', 'Minimum Forward Load Impedance', 1, 6, '', 1),
    ('_67NView_______:uiPosFwdAngle', 3, '_67N.PosFwdAngle.Group#', '12100004,22100004,32100004,42100004', 'Angle', 'Positive Forward Angle', 1, 6, '', 1),
    ('_67NView_______:uiNegFwdAngle', 3, '_67N.NegFwdAngle.Group#', '12100005,22100005,32100005,42100005', 'Angle', 'Negative Forward Angle', 1, 6, '', 1),
    ('_67NView_______:uiMinRevLoadZ', 3, '_67N.MinRevLoadZ.Group#', '12100006,22100006,32100006,42100006', 'Impedance', 'Minimum Reverse Load Impedance', 1, 6, '', 1),
    ('_67NView_______:uiPosRevAngle', 3, '_67N.PosRevAngle.Group#', '12100007,22100007,32100007,42100007', 'Angle', 'Positive Reverse Angle', 1, 6, '', 1),
    ('_67NView_______:uiNegRevAngle', 3, '_67N.NegRevAngle.Group#', '12100008,22100008,32100008,42100008', 'Angle', 'Negative Reverse Angle', 1, 6, '', 1),
    ('_79View________:uiMode', 2, '_79.Mode', '1300000', 'List', '79 Mode', 1, 6, '_79ModeList', 1),
    ('_79View________:uiRecloseTime1', 2, '_79.RecloseTime1', '1300001', 'Time', 'Reclose Time 1', 1, 6, '', 1),
    ('_79View________:uiRecloseTime2', 2, '_79.RecloseTime2', '1300002', 'Time', 'Reclose Time 2', 1, 6, '', 1),
    ('_79View________:uiRecloseTime3', 2, '_79.RecloseTime3', '1300003', 'Time', 'Reclose Time 3', 1, 6, '', 1),
    ('_79View________:uiRecloseTime4', 2, '_79.RecloseTime4', '1300004', 'Time', 'Reclose Time 4', 1, 6, '', 1),
    ('_79View________:uiResetTime', 2, '_79.ResetTime', '1300005', 'Time', 'Reset Time', 1, 6, '', 1),
    ('_79View________:uiMaxTime', 2, '_79.MaxTime', '1300006', 'Time', 'Max Cycle Time', 1, 6, '', 1),
    ('_79View________:uiFailTime', 2, '_79.FailTime', '1300007', 'Time', 'Fail Time', 1, 6, '', 1),
    ('_79View________:uiTrip1', 2, '_79.Trip1', '1300011', 'OnOff', 'Trip 1', 1, 6, 'OnOffList', 1),
    ('_79View________:uiTrip2', 2, '_79.Trip2', '1300012', 'OnOff', 'Trip 2', 1, 6, 'OnOffList', 1),
    ('_79View________:uiTrip3', 2, '_79.Trip3', '1300013', 'OnOff', 'Trip 3', 1, 6, 'OnOffList', 1),
    ('_79View________:uiTrip4', 2, '_79.Trip4', '1300014', 'OnOff', 'Trip 4', 1, 6, 'OnOffList', 1),
    ('_79View________:uiTrip5', 2, '_79.Trip5', '1300015', 'OnOff', 'Trip 5', 1, 6, 'OnOffList', 1),
    ('_50BFView______:Mode', 3, '_50BF.Mode.Group#', '12500000,22500000,32500000,42500000', 'List', '50BF Mode', 1, 6, 'OnOffList', 1),
    ('_50BFView______:uiSource', 3, '_50BF.Source.Group#', '12500001,22500001,32500001,42500001', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_50BFView______:uiPhasePickup', 3, '_50BF.PhasePickup.Group#', '12500002,22500002,32500002,42500002', 'Pickup', 'Phase Pickup', 1, 6, '', 1),
    ('_50BFView______:uiGroundPickup', 3, '_50BF.NeutralPickup.Group#', '12500003,22500003,32500003,42500003', 'Pickup', 'Neutral Pickup', 1, 6, '', 1),
    ('_50BFView______:uiDelayTimer', 3, '_50BF.DelayTimer.Group#', '12500004,22500004,32500004,42500004', 'Time', 'Delay Timer', 1, 6, '', 1),
    ('_50BFView______:uiControlTimer', 3, '_50BF.ControlTimer.Group#', '12500005,22500005,32500005,42500005', 'Time', 'Control Timer', 1, 6, '', 1),
    ('DeviceInfoView_:DIGroupAppVerList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('DeviceInfoView_:DIGroupAppVersion', 2, 'AppVersionInfo', '2147549220', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupAppBuild', 2, 'AppBuildInfo', '2147549221', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupBootVersion', 2, 'BootVersionInfo', '2147549222', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupAppPartNo', 2, 'AppPartNum', '2147549223', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupModelNo', 2, 'ModelNum', '2147549224', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupSerialNo', 2, 'SerialNum', '2147549225', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupLangVersion', 2, 'LanguageModuleVersion', '2147549227', 'Text', 'Language Version', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupLangPartNo', 2, 'LanguageModulePartNum', '2147549228', 'Text', 'Language Part Number', 1, 0, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('System_Configure.NOM_FREQ', '60'), ('ThreePhaseBus1.Vrated', '120'), ('ThreePhaseBus1.Irated', '5'), ('PhaseCurrConfig2.Rated', '5'), ('ThreePhaseBus2.Vrated', '120'), ('System_Configure.PhaseRotation', '0'),
    ('System_Configure.PowerPolarity', '0'), ('LineParameters.Z1Mag', '8'), ('LineParameters.Z1Angle', '80'), ('LineParameters.Z0Mag', '24'), ('LineParameters.Z0Angle', '80'), ('LineParameters.Length', '100'),
    ('LineParameters.MTZ1Angle', '80'), ('LineParameters.MTZ2Angle', '80'), ('LineParameters.MTZ0Angle', '80'), ('LineParameters.MTZ1Angle2', '80'), ('LineParameters.MTZ2Angle2', '80'), ('LineParameters.MTZ0Angle2', '80'),
    ('ThreePhaseBus1.CtPrimary', '1'), ('System_Configure.GroundCT', '1'), ('PhaseCurrConfig1.Tap', '5'), ('PhaseCurrConfig1.Connection', '0'), ('PhaseCurrConfig2.Ratio', '1'), ('AuxCurrConfig2.Ratio', '1'),
    ('PhaseCurrConfig2.Tap', '5'), ('PhaseCurrConfig2.Connection', '0'), ('Bus1.PhaseCurrSource', '0'), ('ThreePhaseBus1.PtConnection', '8'), ('ThreePhaseBus1.PtPrimary', '1'), ('System_Configure.PHASE-TO_PHASE2759', '0'),
    ('System_Configure.PHASE-TO_PHASE27R', '0'), ('ThreePhaseBus2.PtConnection', '3'), ('ThreePhaseBus2.PtPrimary', '1'), ('_55.Mode.Group0', '0'), ('_55.Mode.Group1', '0'), ('_55.Mode.Group2', '0'),
    ('_55.Mode.Group3', '0'), ('_55.Lead.Group0', '0'), ('_55.Lead.Group1', '0'), ('_55.Lead.Group2', '0'), ('_55.Lead.Group3', '0'), ('_55.Lag.Group0', '0'),
    ('_55.Lag.Group1', '0'), ('_55.Lag.Group2', '0'), ('_55.Lag.Group3', '0'), ('_55.TimeDelay.Group0', '50'), ('_55.TimeDelay.Group1', '50'), ('_55.TimeDelay.Group2', '50'),
    ('_55.TimeDelay.Group3', '50'), ('_60FL.BlockVoltageControl', '0'), ('_60FL.BlockPhase', '0'), ('_60FL.Block3V0', '0'), ('_60FL.BlockV2', '0'), ('_60FL.BlockImpedance', '0'),
    ('_60FL.BlockPowerPF', '0'), ('_60FL.IgnoreBreakerStatus', '0'), ('_67N.ZeroSequenceMode.Group0', '0'), ('_67N.ZeroSequenceMode.Group1', '0'), ('_67N.ZeroSequenceMode.Group2', '0'), ('_67N.ZeroSequenceMode.Group3', '0'),
    ('_67N.Mode.Group0', '0'), ('_67N.Mode.Group1', '0'), ('_67N.Mode.Group2', '0'), ('_67N.Mode.Group3', '0'),
    ('_67N.Source.Group0', '0'), ('_67N.Source.Group1', '0'), ('_67N.Source.Group2', '0'), ('_67N.Source.Group3', '0'), ('_67N.MinFwdLoadZ.Group0', '10'), ('_67N.MinFwdLoadZ.Group1', '10'),
    ('_67N.MinFwdLoadZ.Group2', '10'), ('_67N.MinFwdLoadZ.Group3', '10'), ('_67N.PosFwdAngle.Group0', '30'), ('_67N.PosFwdAngle.Group1', '30'), ('_67N.PosFwdAngle.Group2', '30'), ('_67N.PosFwdAngle.Group3', '30'),
    ('_67N.NegFwdAngle.Group0', '-30'), ('_67N.NegFwdAngle.Group1', '-30'), ('_67N.NegFwdAngle.Group2', '-30'), ('_67N.NegFwdAngle.Group3', '-30'), ('_67N.MinRevLoadZ.Group0', '10'), ('_67N.MinRevLoadZ.Group1', '10'),
    ('_67N.MinRevLoadZ.Group2', '10'), ('_67N.MinRevLoadZ.Group3', '10'), ('_67N.PosRevAngle.Group0', '150'), ('_67N.PosRevAngle.Group1', '150'), ('_67N.PosRevAngle.Group2', '150'), ('_67N.PosRevAngle.Group3', '150'),
    ('_67N.NegRevAngle.Group0', '210'), ('_67N.NegRevAngle.Group1', '210'), ('_67N.NegRevAngle.Group2', '210'), ('_67N.NegRevAngle.Group3', '210'), ('_79.Mode', '0'), ('_79.RecloseTime1', '500'),
    ('_79.RecloseTime2', '1000'), ('_79.RecloseTime3', '2000'), ('_79.RecloseTime4', '5000'), ('_79.ResetTime', '10000'), ('_79.MaxTime', '60000'), ('_79.FailTime', '1000'),
    ('_79.Trip1', '0'), ('_79.Trip2', '0'), ('_79.Trip3', '0'), ('_79.Trip4', '0'), ('_79.Trip5', '0'), ('_50BF.Mode.Group0', '0'),
    ('_50BF.Mode.Group1', '0'), ('_50BF.Mode.Group2', '0'), ('_50BF.Mode.Group3', '0'), ('_50BF.Source.Group0', '0'), ('_50BF.Source.Group1', '0'), ('_50BF.Source.Group2', '0'),
    ('_50BF.Source.Group3', '0'), ('_50BF.PhasePickup.Group0', '0'), ('_50BF.PhasePickup.Group1', '0'), ('_50BF.PhasePickup.Group2', '0'), ('_50BF.PhasePickup.Group3', '0'), ('_50BF.NeutralPickup.Group0', '0'),
    ('_50BF.NeutralPickup.Group1', '0'), ('_50BF.NeutralPickup.Group2', '0'), ('_50BF.NeutralPickup.Group3', '0'), ('_50BF.DelayTimer.Group0', '50'), ('_50BF.DelayTimer.Group1', '50'), ('_50BF.DelayTimer.Group2', '50'),
    ('_50BF.DelayTimer.Group3', '50'), ('_50BF.ControlTimer.Group0', '50'), ('_50BF.ControlTimer.Group1', '50'), ('_50BF.ControlTimer.Group2', '50'), ('_50BF.ControlTimer.Group3', '50');
-- The summaries read 50BF as its element 1 (suffix 1): its mode and pickups, the settings of the 50BF screen.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_50BFView______1:Mode', 3, '_50BF.Mode.Group#', '12500000,22500000,32500000,42500000', 'List', '50BF Mode', 1, 6, 'OnOffList', 1),
    ('_50BFView______1:uiPhasePickup', 3, '_50BF.PhasePickup.Group#', '12500002,22500002,32500002,42500002', 'Pickup', 'Phase Pickup', 1, 6, '', 1),
    ('_50BFView______1:uiGroundPickup', 3, '_50BF.NeutralPickup.Group#', '12500003,22500003,32500003,42500003', 'Pickup', 'Neutral Pickup', 1, 6, '', 1);


INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DeviceInfoView_:uiAppVersion', 2, 'AppVersionInfo', '2147549220', 'Text', 'Application Version Number', 1, 0, '', 1),
    ('DeviceInfoView_:uiAppBuild', 2, 'AppBuildInfo', '2147549221', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:uiBootVersion', 2, 'BootVersionInfo', '2147549222', 'Text', 'Boot Version Info', 1, 0, '', 1),
    ('DeviceInfoView_:uiAppPartNo', 2, 'AppPartNum', '2147549223', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:uiModelNo', 2, 'ModelNum', '2147549224', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:uiSN', 2, 'SerialNum', '2147549225', 'Text', 'Serial Number', 1, 0, '', 1),
    ('StyleNum', 2, 'StyleNum', '2147549226', 'Text', 'Style Number', 1, 0, '', 0),
    ('DeviceName', 2, 'DeviceName', '500100000', 'Text', 'Device ID', 1, 6, '', 1),
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.Application', 1, 'StyleNumber.Application', '', 'StyleChar', 'Application', 1, 1, '', 0),
    ('StyleNumber.PhaseCurrent', 1, 'StyleNumber.PhaseCurrent', '', 'StyleChar', 'PhaseCurrent', 1, 1, '', 0),
    ('StyleNumber.GroundCurrent', 1, 'StyleNumber.GroundCurrent', '', 'StyleChar', 'GroundCurrent', 1, 1, '', 0),
    ('StyleNumber.PowerSupply', 1, 'StyleNumber.PowerSupply', '', 'StyleChar', 'PowerSupply', 1, 1, '', 0),
    ('StyleNumber.RS485', 1, 'StyleNumber.RS485', '', 'StyleChar', 'RS485', 1, 1, '', 0),
    ('StyleNumber.Ethernet', 1, 'StyleNumber.Ethernet', '', 'StyleChar', 'Ethernet', 1, 1, '', 0),
    ('StyleNumber.Case', 1, 'StyleNumber.Case', '', 'StyleChar', 'Case', 1, 1, '', 0),
    ('StyleNumber.AlarmContact', 1, 'StyleNumber.AlarmContact', '', 'StyleChar', 'AlarmContact', 1, 1, '', 0),
    ('StyleNumber.Option1', 1, 'StyleNumber.Option1', '', 'StyleChar', 'Option1', 1, 1, '', 0),
    ('StyleNumber.NetworkConnection', 1, 'StyleNumber.NetworkConnection', '', 'StyleChar', 'NetworkConnection', 1, 1, '', 0),
    ('StyleNumber.Option3', 1, 'StyleNumber.Option3', '', 'StyleChar', 'Option3', 1, 1, '', 0),
    ('StyleNumber.Option2', 1, 'StyleNumber.Option2', '', 'StyleChar', 'Option2', 1, 1, '', 0),
    ('StyleNumber.Firmware', 1, 'StyleNumber.Firmware', '', 'StyleChar', 'Firmware', 1, 1, '', 0),
    ('CTVTView_______:PtConnection', 2, 'ThreePhaseBus1.PtConnection', '500000001', 'PtConnection', 'Phase VT Connection', 1, 6, 'PtConnection', 1),
    ('AppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('OEMPassword', 4, 'OEMPassword', '2147483656', 'Password', 'OEM Password', 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '2147483655', 'Password', 'Engineer Password', 7, 7, '', 0),
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0),
    ('Reboot', 0, 'Reboot', '2147549187', 'Command', 'Reboot', 0, 1, '', 0),
    -- The device's build configuration (AppRules.CheckDeviceBuildConfigKey) and the file's motor-overlay flag.
    ('BuildConfig', 2, 'BuildConfig', '600230011', 'Count', 'Build Configuration', 1, 0, '', 0),
    ('BuildConfig.MOverlayStyle', 1, 'BuildConfig.MOverlayStyle', '', 'OnOff', 'Motor Overlay Style', 1, 1, '', 0);

-- The firmware file of a device package (manifest id UploadFirmware, AppRules.DeviceFirmware), looked up by the uploader
-- (BaslerDeviceLibrary PackageUploadManager.SetFMArgsKeys): ControlSpecificData = file key, post-upload reboot and status requests
-- (none), their keys; no pre-upload version key. Nothing in the code names the file key: a free number beside the
-- command keys.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('UploadFirmware', 0, 'UploadFirmware', '', 'Command', 'Application Firmware', 0, 6, '2147549188,0,0,,', 0);

-- A new file's settings (a feeder: the application letter is the eighth character, StyleParser reads the parts
-- from there on). The device stand-in (--dat) also starts its keys from these.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '14'), ('AppVersionInfo', '1.14.00.00.14'), ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9424200996'), ('ModelNum', 'BE1-11'),
    ('SerialNum', 'B0000001'), ('StyleNum', 'BE1-11fF1E1N1P1A0E000'), ('DeviceName', 'BE1-11'),
    ('StyleNumber.StyleNumber', 'BE1-11fF1E1N1P1A0E000'),
    ('StyleNumber.Application', 'F'), ('StyleNumber.PhaseCurrent', '1'), ('StyleNumber.GroundCurrent', 'E'),
    ('StyleNumber.PowerSupply', '1'), ('StyleNumber.RS485', 'N'), ('StyleNumber.Ethernet', '1'), ('StyleNumber.Case', 'P'),
    ('StyleNumber.AlarmContact', '1'), ('StyleNumber.Option1', 'A'), ('StyleNumber.NetworkConnection', '0'),
    ('StyleNumber.Option3', 'E'), ('StyleNumber.Option2', '0'), ('StyleNumber.Firmware', '00'),
    ('BuildConfig', '0'), ('BuildConfig.MOverlayStyle', '0'), ('LanguageModuleVersion', '1.00.00.00.1'), ('LanguageModulePartNum', '9424200997'),
    ('OEMPassword', 'OEM'), ('EngineerPassword', 'ENG');

-- The live collection: the device info read on connect (BaseRules.SaveDeviceInfo writes it here too).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '14'), ('StyleNumber.StyleNumber', 'BE1-11fF1E1N1P1A0E000'),
    ('AppVersionInfo', ''), ('AppBuildInfo', ''), ('BootVersionInfo', ''), ('AppPartNum', ''), ('ModelNum', ''), ('SerialNum', ''),
    ('StyleNum', ''), ('LanguageModuleVersion', ''), ('LanguageModulePartNum', '');

-- Default logic of a new file (BaslerIXSATRODataLibrary LogicDataCollection: DefaultLogicData_<application>_V<logic version>, else
-- DefaultLogicData): no PLC code yet.
-- Its picture is the plainest diagram the logic readers load (BaslerIXSATROLogicLibrary2 XMLLogicFileRoutines.Load), zlib-deflated as BaslerUtilities
-- ZipTools.CompressByteArray stores it: <LogicGraph Device="BE1-11 Logic" Version="VER=05" />; its logic version is the
-- one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (14 -> 8), and its application option the default
-- style's (Domain.ApplicationOption: the eighth character, 'F'), else the designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, PLCCodeApplicationOption, LogicPicFile) VALUES (0, '', 8, 'F',
    X'789CB3F1C94FCF4C762F4A2CC85070492DCB4C4EB555727235D435345400CB282984A5161567E6E7D92A85B906D91A982A29E8DB0100CD4A1006');
INSERT INTO DefaultLogicData_M_V1 (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 1,
    X'789CB3F1C94FCF4C762F4A2CC85070492DCB4C4EB555727235D435345400CB282984A5161567E6E7D92A85B906D91A982A29E8DB0100CD4A1006');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- The binary points the plug-in's code names (AppCommonBinaryPoints and the metering controllers).
INSERT INTO AllBinaryPoints (BPI, Name, Description, DescriptionID, CategoryName, AttributeNames, IMApplicationField) VALUES
    (0, 'EXPANDEDCONTACTINPUTS_IN10', 'EXPANDEDCONTACTINPUTS IN10', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (1, 'EXPANDEDCONTACTINPUTS_IN5', 'EXPANDEDCONTACTINPUTS IN5', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (2, 'EXPANDEDCONTACTINPUTS_IN6', 'EXPANDEDCONTACTINPUTS IN6', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (3, 'EXPANDEDCONTACTINPUTS_IN7', 'EXPANDEDCONTACTINPUTS IN7', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (4, 'EXPANDEDCONTACTINPUTS_IN8', 'EXPANDEDCONTACTINPUTS IN8', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (5, 'EXPANDEDCONTACTINPUTS_IN9', 'EXPANDEDCONTACTINPUTS IN9', -1, 'EXPANDEDCONTACTINPUTS', '', ''),
    (6, 'EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT6REMOTECONTROL', 'EXPANDEDCONTACTOUTPUTS CONTACTOUTPUT6REMOTECONTROL', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (7, 'EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT7REMOTECONTROL', 'EXPANDEDCONTACTOUTPUTS CONTACTOUTPUT7REMOTECONTROL', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (8, 'EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT8REMOTECONTROL', 'EXPANDEDCONTACTOUTPUTS CONTACTOUTPUT8REMOTECONTROL', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (9, 'EXPANDEDCONTACTOUTPUTS_OUT6', 'EXPANDEDCONTACTOUTPUTS OUT6', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (10, 'EXPANDEDCONTACTOUTPUTS_OUT7', 'EXPANDEDCONTACTOUTPUTS OUT7', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (11, 'EXPANDEDCONTACTOUTPUTS_OUT8', 'EXPANDEDCONTACTOUTPUTS OUT8', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (12, 'EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT6', 'EXPANDEDCONTACTOUTPUTS OVERRIDECONTROLCONTACTOUTPUT6', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (13, 'EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT7', 'EXPANDEDCONTACTOUTPUTS OVERRIDECONTROLCONTACTOUTPUT7', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (14, 'EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT8', 'EXPANDEDCONTACTOUTPUTS OVERRIDECONTROLCONTACTOUTPUT8', -1, 'EXPANDEDCONTACTOUTPUTS', '', ''),
    (15, 'LOCAL_CONTACTS_CONTACTOUTPUT1REMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUT1REMOTECONTROL', -1, 'LOCAL', '', ''),
    (16, 'LOCAL_CONTACTS_CONTACTOUTPUT2REMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUT2REMOTECONTROL', -1, 'LOCAL', '', ''),
    (17, 'LOCAL_CONTACTS_CONTACTOUTPUT3REMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUT3REMOTECONTROL', -1, 'LOCAL', '', ''),
    (18, 'LOCAL_CONTACTS_CONTACTOUTPUT4REMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUT4REMOTECONTROL', -1, 'LOCAL', '', ''),
    (19, 'LOCAL_CONTACTS_CONTACTOUTPUT5REMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUT5REMOTECONTROL', -1, 'LOCAL', '', ''),
    (20, 'LOCAL_CONTACTS_CONTACTOUTPUTAREMOTECONTROL', 'LOCAL CONTACTS CONTACTOUTPUTAREMOTECONTROL', -1, 'LOCAL', '', ''),
    (21, 'LOCAL_CONTACTS_IN1', 'LOCAL CONTACTS IN1', -1, 'LOCAL', '', ''),
    (22, 'LOCAL_CONTACTS_IN2', 'LOCAL CONTACTS IN2', -1, 'LOCAL', '', ''),
    (23, 'LOCAL_CONTACTS_IN3', 'LOCAL CONTACTS IN3', -1, 'LOCAL', '', ''),
    (24, 'LOCAL_CONTACTS_IN4', 'LOCAL CONTACTS IN4', -1, 'LOCAL', '', ''),
    (25, 'LOCAL_CONTACTS_OUT1', 'LOCAL CONTACTS OUT1', -1, 'LOCAL', '', ''),
    (26, 'LOCAL_CONTACTS_OUT2', 'LOCAL CONTACTS OUT2', -1, 'LOCAL', '', ''),
    (27, 'LOCAL_CONTACTS_OUT3', 'LOCAL CONTACTS OUT3', -1, 'LOCAL', '', ''),
    (28, 'LOCAL_CONTACTS_OUT4', 'LOCAL CONTACTS OUT4', -1, 'LOCAL', '', ''),
    (29, 'LOCAL_CONTACTS_OUT5', 'LOCAL CONTACTS OUT5', -1, 'LOCAL', '', ''),
    (30, 'LOCAL_CONTACTS_OUTA', 'LOCAL CONTACTS OUTA', -1, 'LOCAL', '', ''),
    (31, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT1', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUT1', -1, 'LOCAL', '', ''),
    (32, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT2', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUT2', -1, 'LOCAL', '', ''),
    (33, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT3', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUT3', -1, 'LOCAL', '', ''),
    (34, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT4', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUT4', -1, 'LOCAL', '', ''),
    (35, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT5', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUT5', -1, 'LOCAL', '', ''),
    (36, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUTA', 'LOCAL CONTACTS OVERRIDECONTROLCONTACTOUTPUTA', -1, 'LOCAL', '', ''),
    (37, '_101_1_101CSC', '101 1 101CSC', -1, 'Status', '', ''),
    (38, '_101_1_101TSC', '101 1 101TSC', -1, 'Status', '', ''),
    (39, '_101_1_TAGB_STATUS', '101 1 TAGB STATUS', -1, 'Status', '', ''),
    (40, '_101_1_TAGI_STATUS', '101 1 TAGI STATUS', -1, 'Status', '', ''),
    (41, '_43_1_TAGB_STATUS', '43 1 TAGB STATUS', -1, 'Status', '', ''),
    (42, '_43_1_TAGI_STATUS', '43 1 TAGI STATUS', -1, 'Status', '', ''),
    (43, '_43_2_TAGB_STATUS', '43 2 TAGB STATUS', -1, 'Status', '', ''),
    (44, '_43_2_TAGI_STATUS', '43 2 TAGI STATUS', -1, 'Status', '', ''),
    (45, '_43_3_TAGB_STATUS', '43 3 TAGB STATUS', -1, 'Status', '', ''),
    (46, '_43_3_TAGI_STATUS', '43 3 TAGI STATUS', -1, 'Status', '', ''),
    (47, '_43_4_TAGB_STATUS', '43 4 TAGB STATUS', -1, 'Status', '', ''),
    (48, '_43_4_TAGI_STATUS', '43 4 TAGI STATUS', -1, 'Status', '', ''),
    (49, '_43_5_TAGB_STATUS', '43 5 TAGB STATUS', -1, 'Status', '', ''),
    (50, '_43_5_TAGI_STATUS', '43 5 TAGI STATUS', -1, 'Status', '', ''),
    -- Binary-point CSV export: a reserved point and one the feeder and intertie manuals leave out.
    (51, 'RESERVED_51', 'Reserved', -1, 'Status', '', ''),
    (52, '_87_TRIP', '87 TRIP', -1, 'Protection', '', 'FI');

-- Settings explorer: a node for each screen the plug-in has a view for.
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1', 'General Settings', '', '', 0),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController', 0),
    ('1.2', 'Power System', 'PowerSystemView', 'PowerSystemController', 0),
    ('1.3', 'CT/VT Setup', 'CTVTView', 'CTVTController', 0),
    ('1.4', 'Breaker Monitoring', 'BreakerMonitoringView', 'BreakerMonitoringController', 0),
    ('1.5', 'Demands', 'DemandsView', 'DemandsController', 0),
    ('2', 'Protection', '', '', 0),
    ('2.1', 'Power Factor (55)', '_55View', '_55Controller', 1),
    ('2.2', 'Fuse Loss (60FL)', '_60FLView', '_60FLController', 0),
    ('2.3', 'Directional Ground (67-1)', '_67NView', '_67NController', 1),
    ('2.4', 'Reclosing (79)', '_79View', '_79Controller', 0),
    ('2.5', 'Breaker Failure (50BF)', '_50BFView', '_50BFController', 1),
    ('2.6', 'Volts per Hertz (24)', '_24View', '_24Controller', 1),
    ('3', 'Summaries', '', '', 0),
    ('3.1', 'General Summary', 'GeneralSummary', 'GeneralSummaryController', 0),
    ('3.2', 'Protection Summary', 'ProtectionSummary', 'ProtectionSummaryController', 0),
    ('3.3', 'Current Protection Summary', 'CurrentProtectionSummary', 'CurrentProtectionSummaryController', 0),
    ('3.4', 'Voltage Protection Summary', 'VoltageProtectionSummary', 'VoltageProtectionSummaryController', 0),
    ('3.5', 'Frequency Protection Summary', 'FrequencyProtectionSummary', 'FrequencyProtectionSummaryController', 0),
    ('3.6', 'Power Protection Summary', 'PowerProtectionSummary', 'PowerProtectionSummaryController', 0),
    ('3.7', 'Impedance Summary', 'ImpedanceSummary', 'ImpedanceSummaryController', 0),
    ('3.8', 'Thermal Protection Summary', 'ThermalProtectionSummary', 'ThermalProtectionSummaryController', 0),
    ('3.9', 'Motor Protection Summary', 'MotorProtectionSummary', 'MotorProtectionSummaryController', 0),
    ('3.10', 'Control Protection Summary', 'ControlProtectionSummary', 'ControlProtectionSummaryController', 0),
    ('3.11', 'Alarm Summary', 'AlarmSummary', 'AlarmSummaryController', 0),
    ('3.12', 'System Summary', 'SystemSummary', 'SystemSummaryController', 0),
    ('3.13', 'Remote Analog Inputs Summary', 'RemAnalogInputsSummary', 'RemAnalogInputsSummaryController', 0);

INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Metering', '', ''),
    ('1.1', 'Status', '', ''),
    ('1.1.1', 'Digital Points', '', 'MeterDigitalPointsController'),
    ('1.2', 'Differential Report', 'DiffReport', 'DiffReportController');

-- Alarm and target lists (Domain.InitializeAlarmRules / InitializeTargetRules, BaslerIXSATROMainLibrary GridSettingsRules): a row per binary
-- point, its columns' values kept in the file as "<table>.<Name>" = one comma-separated value a column. The grid keys
-- (row BPI, state, queue BPI, queue state) of each column: Minor 60030000x, Major 60029000x, Logic 60033000x (CC 10+),
-- target Mode 60031000x.
INSERT INTO AlarmSettings (NodeAddress, Name, BinaryPoint) VALUES ('1', 'IN1', 21), ('2', 'IN2', 22);
INSERT INTO TargetSettings (NodeAddress, Name, BinaryPoint) VALUES ('1', 'OUT1', 25);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AlarmMinor.BPI', 0, 'AlarmMinor.BPI', '600300002', 'Count', 'Minor Alarm Point', 1, 6, '', 0),
    ('AlarmMinor.State', 0, 'AlarmMinor.State', '600300000', 'Count', 'Minor Alarm State', 1, 6, '', 0),
    ('AlarmMinor.QueueBPI', 0, 'AlarmMinor.QueueBPI', '600300005', 'Count', 'Minor Alarm Queue Point', 1, 6, '', 0),
    ('AlarmMinor.QueueState', 0, 'AlarmMinor.QueueState', '600300006', 'Count', 'Minor Alarm Queue State', 1, 6, '', 0),
    ('AlarmMajor.BPI', 0, 'AlarmMajor.BPI', '600290002', 'Count', 'Major Alarm Point', 1, 6, '', 0),
    ('AlarmMajor.State', 0, 'AlarmMajor.State', '600290000', 'Count', 'Major Alarm State', 1, 6, '', 0),
    ('AlarmMajor.QueueBPI', 0, 'AlarmMajor.QueueBPI', '600290005', 'Count', 'Major Alarm Queue Point', 1, 6, '', 0),
    ('AlarmMajor.QueueState', 0, 'AlarmMajor.QueueState', '600290006', 'Count', 'Major Alarm Queue State', 1, 6, '', 0),
    ('AlarmLogic.BPI', 0, 'AlarmLogic.BPI', '600330002', 'Count', 'Logic Alarm Point', 1, 6, '', 0),
    ('AlarmLogic.State', 0, 'AlarmLogic.State', '600330000', 'Count', 'Logic Alarm State', 1, 6, '', 0),
    ('AlarmLogic.QueueBPI', 0, 'AlarmLogic.QueueBPI', '600330005', 'Count', 'Logic Alarm Queue Point', 1, 6, '', 0),
    ('AlarmLogic.QueueState', 0, 'AlarmLogic.QueueState', '600330006', 'Count', 'Logic Alarm Queue State', 1, 6, '', 0),
    ('Target.BPI', 0, 'Target.BPI', '600310002', 'Count', 'Target Point', 1, 6, '', 0),
    ('Target.State', 0, 'Target.State', '600310000', 'Count', 'Target State', 1, 6, '', 0),
    ('Target.QueueBPI', 0, 'Target.QueueBPI', '600310005', 'Count', 'Target Queue Point', 1, 6, '', 0),
    ('Target.QueueState', 0, 'Target.QueueState', '600310006', 'Count', 'Target Queue State', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DynamicAlarms.IN1', '0,0,0'), ('DynamicAlarms.IN2', '0,0,0'),
    ('DynamicTargets.OUT1', '0'), ('AlarmMinor.QueueState', '0'), ('AlarmMajor.QueueState', '0'), ('AlarmLogic.QueueState', '0'),
    ('Target.QueueState', '0');
-- Their screens (BaslerIXSATROScreenLibrary GridSettingsView with TargetSettingsController / AlarmListSettingsController): each cell a state
-- of the column's state key list, as DECS-250's alarm grid.
UPDATE ObjectDefinitions SET ListMapping = 'OnOffList' WHERE SettingKey IN ('600300000', '600290000', '600330000', '600310000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1.32', 'Target Settings', 'GridSettingsView', 'TargetSettingsController', 0),
    ('1.33', 'Alarm Settings', 'GridSettingsView', 'AlarmListSettingsController', 0);


-- 51 table curves and thermal curves (AppRules: BaslerIXSATROScreenLibrary _51CurveRules / ThermalCurveRules): start-transmission keys, then
-- 40 point pairs a curve read from / written to one key each; the file keeps each axis as 40 comma-separated values.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('CurvePoint', 'CurvePoint', 'Single', '0', '100000', '0.001', 'None', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TableCurve.StartInput', 0, 'TableCurve.StartInput', '810004', 'Count', 'Start Curve Input', 0, 1, '', 0),
    ('TableCurve.StartOutput', 0, 'TableCurve.StartOutput', '810005', 'Count', 'Start Curve Output', 0, 1, '', 0),
    ('TableCurve.TripMop', 0, 'TableCurve.TripMop', '810000', 'CurvePoint', 'Pickup Curve Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.TripTime', 0, 'TableCurve.TripTime', '810001', 'CurvePoint', 'Pickup Curve Time', 1, 6, '', 0),
    ('TableCurve.ResetMop', 0, 'TableCurve.ResetMop', '810002', 'CurvePoint', 'Reset Curve Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.ResetTime', 0, 'TableCurve.ResetTime', '810003', 'CurvePoint', 'Reset Curve Time', 1, 6, '', 0),
    ('ThermalCurve.StartInput', 0, 'ThermalCurve.StartInput', '3400002', 'Count', 'Start Thermal Curve Input', 0, 1, '', 0),
    ('ThermalCurve.StartOutput', 0, 'ThermalCurve.StartOutput', '3400003', 'Count', 'Start Thermal Curve Output', 0, 1, '', 0),
    ('ThermalCurve.XPoint', 0, 'ThermalCurve.XPoint', '3400000', 'CurvePoint', 'Thermal Curve X', 1, 6, '', 0),
    ('ThermalCurve.YPoint', 0, 'ThermalCurve.YPoint', '3400001', 'CurvePoint', 'Thermal Curve Y', 1, 6, '', 0),
    ('TableCurve1.Pickup.X', 1, 'TableCurve1.Pickup.X', '', 'Text', 'TableCurve1 Pickup X', 1, 1, '', 0),
    ('TableCurve1.Pickup.Y', 1, 'TableCurve1.Pickup.Y', '', 'Text', 'TableCurve1 Pickup Y', 1, 1, '', 0),
    ('TableCurve1.Reset.X', 1, 'TableCurve1.Reset.X', '', 'Text', 'TableCurve1 Reset X', 1, 1, '', 0),
    ('TableCurve1.Reset.Y', 1, 'TableCurve1.Reset.Y', '', 'Text', 'TableCurve1 Reset Y', 1, 1, '', 0),
    ('TableCurve2.Pickup.X', 1, 'TableCurve2.Pickup.X', '', 'Text', 'TableCurve2 Pickup X', 1, 1, '', 0),
    ('TableCurve2.Pickup.Y', 1, 'TableCurve2.Pickup.Y', '', 'Text', 'TableCurve2 Pickup Y', 1, 1, '', 0),
    ('TableCurve2.Reset.X', 1, 'TableCurve2.Reset.X', '', 'Text', 'TableCurve2 Reset X', 1, 1, '', 0),
    ('TableCurve2.Reset.Y', 1, 'TableCurve2.Reset.Y', '', 'Text', 'TableCurve2 Reset Y', 1, 1, '', 0),
    ('TableCurve3.Pickup.X', 1, 'TableCurve3.Pickup.X', '', 'Text', 'TableCurve3 Pickup X', 1, 1, '', 0),
    ('TableCurve3.Pickup.Y', 1, 'TableCurve3.Pickup.Y', '', 'Text', 'TableCurve3 Pickup Y', 1, 1, '', 0),
    ('TableCurve3.Reset.X', 1, 'TableCurve3.Reset.X', '', 'Text', 'TableCurve3 Reset X', 1, 1, '', 0),
    ('TableCurve3.Reset.Y', 1, 'TableCurve3.Reset.Y', '', 'Text', 'TableCurve3 Reset Y', 1, 1, '', 0),
    ('TableCurve4.Pickup.X', 1, 'TableCurve4.Pickup.X', '', 'Text', 'TableCurve4 Pickup X', 1, 1, '', 0),
    ('TableCurve4.Pickup.Y', 1, 'TableCurve4.Pickup.Y', '', 'Text', 'TableCurve4 Pickup Y', 1, 1, '', 0),
    ('TableCurve4.Reset.X', 1, 'TableCurve4.Reset.X', '', 'Text', 'TableCurve4 Reset X', 1, 1, '', 0),
    ('TableCurve4.Reset.Y', 1, 'TableCurve4.Reset.Y', '', 'Text', 'TableCurve4 Reset Y', 1, 1, '', 0),
    ('ThermalCurve.CurveA.X', 1, 'ThermalCurve.CurveA.X', '', 'Text', 'ThermalCurve CurveA X', 1, 1, '', 0),
    ('ThermalCurve.CurveA.Y', 1, 'ThermalCurve.CurveA.Y', '', 'Text', 'ThermalCurve CurveA Y', 1, 1, '', 0),
    ('ThermalCurve.CurveB.X', 1, 'ThermalCurve.CurveB.X', '', 'Text', 'ThermalCurve CurveB X', 1, 1, '', 0),
    ('ThermalCurve.CurveB.Y', 1, 'ThermalCurve.CurveB.Y', '', 'Text', 'ThermalCurve CurveB Y', 1, 1, '', 0),
    ('ThermalCurve.CurveC.X', 1, 'ThermalCurve.CurveC.X', '', 'Text', 'ThermalCurve CurveC X', 1, 1, '', 0),
    ('ThermalCurve.CurveC.Y', 1, 'ThermalCurve.CurveC.Y', '', 'Text', 'ThermalCurve CurveC Y', 1, 1, '', 0),
    ('ThermalCurve.Rotor.X', 1, 'ThermalCurve.Rotor.X', '', 'Text', 'ThermalCurve Rotor X', 1, 1, '', 0),
    ('ThermalCurve.Rotor.Y', 1, 'ThermalCurve.Rotor.Y', '', 'Text', 'ThermalCurve Rotor Y', 1, 1, '', 0),
    ('ThermalCurve.RTDBias.X', 1, 'ThermalCurve.RTDBias.X', '', 'Text', 'ThermalCurve RTDBias X', 1, 1, '', 0),
    ('ThermalCurve.RTDBias.Y', 1, 'ThermalCurve.RTDBias.Y', '', 'Text', 'ThermalCurve RTDBias Y', 1, 1, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('TableCurve1.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve1.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve1.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve1.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve2.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve2.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve2.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve2.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve3.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve3.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve3.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve3.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve4.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve4.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve4.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('TableCurve4.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveA.X', '1.1,1.5,2,4,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveA.Y', '900,300,120,30,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveB.X', '1.1,1.5,2,4,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveB.Y', '900,300,120,30,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveC.X', '1.1,1.5,2,4,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.CurveC.Y', '900,300,120,30,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.Rotor.X', '1.1,1.5,2,4,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.Rotor.Y', '900,300,120,30,8,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.RTDBias.X', '20,60,100,140,180,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('ThermalCurve.RTDBias.Y', '10,30,50,70,90,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0');
-- The device's point keys start at 0 (the stand-in starts a key from its default).
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('TableCurve.TripMop', '0'), ('TableCurve.TripTime', '0'), ('TableCurve.ResetMop', '0'),
    ('TableCurve.ResetTime', '0'), ('ThermalCurve.XPoint', '0'), ('ThermalCurve.YPoint', '0');
-- The 51 table curve screens (BaslerIXSATROScreenLibrary CustomCurve with the plug-in's CustomCurveControllerPickup/Reset, the table number
-- from the suffix "nP"/"nR"), after Time Overcurrent (51-9).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.581', 'Table Curve 1 Pickup (51)', 'CustomCurve', '1P', 'CustomCurveControllerPickup', 0),
    ('2.582', 'Table Curve 1 Reset (51)', 'CustomCurve', '1R', 'CustomCurveControllerReset', 0),
    ('2.583', 'Table Curve 2 Pickup (51)', 'CustomCurve', '2P', 'CustomCurveControllerPickup', 0),
    ('2.584', 'Table Curve 2 Reset (51)', 'CustomCurve', '2R', 'CustomCurveControllerReset', 0),
    ('2.585', 'Table Curve 3 Pickup (51)', 'CustomCurve', '3P', 'CustomCurveControllerPickup', 0),
    ('2.586', 'Table Curve 3 Reset (51)', 'CustomCurve', '3R', 'CustomCurveControllerReset', 0),
    ('2.587', 'Table Curve 4 Pickup (51)', 'CustomCurve', '4P', 'CustomCurveControllerPickup', 0),
    ('2.588', 'Table Curve 4 Reset (51)', 'CustomCurve', '4R', 'CustomCurveControllerReset', 0);

-- Logic (BaslerIXSATROMainLibrary CommonKeys.LogicSettings / LogicSettingsPic): the PLC code and its picture as file keys.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('File', 'File', 'FileStream', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LogicSettings', 0, 'LogicSettings', '600800000', 'File', 'Logic', 1, 6, '', 0),
    ('LogicSettingsPic', 0, 'LogicSettingsPic', '600800001', 'File', 'Logic Picture', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54');

-- Whether the unit holds factory defaults (AppRules.ReadUnitDefaultedSetting from CC 10; AppCommonKeys.UnitDefaultedSetting).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('System_Configure.UnitDefaulted', 0, 'System_Configure.UnitDefaulted', '500200018', 'OnOff', 'Unit Defaulted', 1, 6, 'OnOffList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('System_Configure.UnitDefaulted', '0');

-- DNP response port and the file's UDP-response flag that AppRules.PostAccessSettingsRules sets from it on a download.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('Port', 'Port', 'UINT16', '0', '65535', '1', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('dst port other resp', 2, 'dst port other resp', '600120010', 'Port', 'DNP Response Port', 1, 6, '', 1),
    ('UdpPortForResponse', 1, 'UdpPortForResponse', '', 'OnOff', 'UDP Port For Response', 1, 1, 'OnOffList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('dst port other resp', '0'), ('UdpPortForResponse', '0');

-- Time-source priorities (BaslerIXSATROMainLibrary CommonKeys.Clock*Priority; AppRules.VerifyTimePrioritySettings keeps them 1-4 with the RTC last).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('Priority', 'Priority', 'Byte', '0', '5', '1', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ClockNtpPriority', 2, 'ClockNtpPriority', '600150000', 'Priority', 'NTP Priority', 1, 6, '', 1),
    ('ClockIrigBPriority', 2, 'ClockIrigBPriority', '600150001', 'Priority', 'IRIG-B Priority', 1, 6, '', 1),
    ('ClockDnpPriority', 2, 'ClockDnpPriority', '600150002', 'Priority', 'DNP Priority', 1, 6, '', 1),
    ('ClockRtcPriority', 2, 'ClockRtcPriority', '600150003', 'Priority', 'RTC Priority', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ClockNtpPriority', '1'), ('ClockIrigBPriority', '2'), ('ClockDnpPriority', '3'),
    ('ClockRtcPriority', '4');

-- Transformer tap calculation method (AppCommonKeys.TapCalcMethodKey; 1 = taps calculated by the device on upload).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('System_Configure.TapCalcMethod', 2, 'System_Configure.TapCalcMethod', '500200016', 'OnOff', 'Tap Calculation Method', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('System_Configure.TapCalcMethod', '0');

-- Live metering: the generated MeterCurrent view (MeterCurrentController; its "Group" and "AuxGroup" boxes) shows the
-- phase and neutral currents of CT circuit 1 from the metering punts, kept in the live collection.
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MeterAmps', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Amps');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterCurrent', 'MeterCurrent', 'Single', '', '', '', 'Amps', 'MeterAmps');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterCurrent___:IAMagnitude', 2, 'CurrentMetering.IA', '400100000', 'MeterCurrent', 'Ia', 1, 0, '', 1),
    ('MeterCurrent___:IBMagnitude', 2, 'CurrentMetering.IB', '400100001', 'MeterCurrent', 'Ib', 1, 0, '', 1),
    ('MeterCurrent___:ICMagnitude', 2, 'CurrentMetering.IC', '400100002', 'MeterCurrent', 'Ic', 1, 0, '', 1),
    ('MeterCurrent___:INMagnitude', 2, 'CurrentMetering.IN', '400100003', 'MeterCurrent', 'In', 1, 0, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('CurrentMetering.IA', '0'), ('CurrentMetering.IB', '0'), ('CurrentMetering.IC', '0'),
    ('CurrentMetering.IN', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('CurrentMetering.IA', '0'), ('CurrentMetering.IB', '0'), ('CurrentMetering.IC', '0'),
    ('CurrentMetering.IN', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterCurrent', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterCurrent', 'Group', 'GroupBox', 0, 'Phase Currents', -1, 'M'),
    ('MeterCurrent', 'Group.IAMagnitude', 'MeterValue', 1, 'Ia', -1, 'M'),
    ('MeterCurrent', 'Group.IBMagnitude', 'MeterValue', 2, 'Ib', -1, 'M'),
    ('MeterCurrent', 'Group.ICMagnitude', 'MeterValue', 3, 'Ic', -1, 'M'),
    ('MeterCurrent', 'AuxGroup', 'GroupBox', 4, 'Neutral Current', -1, 'M'),
    ('MeterCurrent', 'AuxGroup.INMagnitude', 'MeterValue', 5, 'In', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.3', 'Currents', 'MeterCurrent', 'MeterCurrentController');

-- Loss of excitation 40Z (BaslerIXSATROBE111 _40ZController on BaslerIXSATROScreenLibrary's: two offset mho circles, a blinder and voltage supervision;
-- group settings, key G + 0400xxx). The view names its parts as the controller and BaslerIXSATROScreenLibrary _40ZRules read them.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('_40ZModeList', 0, '0', 'Disabled'),
    ('_40ZModeList', 1, '1', 'Enabled'), ('_40ZModeList', 2, '2', 'Voltage Controlled');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_40ZView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_40ZView', 'Title', 'Label', 0, '', -1, 'M', ''),
    ('_40ZView', 'GroupBox', 'GroupBox', 1, '', -1, 'M', ''),
    ('_40ZView', 'GroupBox.Mode', 'ComboBox', 2, 'Mode', -1, 'M', ''),
    ('_40ZView', 'GroupBox.Blinder', 'NumericTextBox', 3, 'Blinder Angle', -1, 'M', ''),
    ('_40ZView', 'Circle1', 'GroupBox', 4, 'Circle 1', -1, 'M', ''),
    ('_40ZView', 'Circle1.Circle1Diameter', 'NumericTextBox', 5, 'Circle 1 Diameter', -1, 'M', ''),
    ('_40ZView', 'Circle1.Circle1Offset', 'NumericTextBox', 6, 'Circle 1 Offset', -1, 'M', ''),
    ('_40ZView', 'Circle1.Circle1TimeDelay', 'NumericTextBox', 7, 'Circle 1 Time Delay', -1, 'M', ''),
    ('_40ZView', 'Circle1.Circle1VoltPickup', 'NumericTextBox', 8, 'Circle 1 Voltage Pickup', -1, 'M', ''),
    ('_40ZView', 'Circle1.Circle1VoltTimeDelay', 'NumericTextBox', 9, 'Circle 1 Voltage Time Delay', -1, 'M', ''),
    ('_40ZView', 'Circle2', 'GroupBox', 10, 'Circle 2', -1, 'M', ''),
    ('_40ZView', 'Circle2.Circle2Diameter', 'NumericTextBox', 11, 'Circle 2 Diameter', -1, 'M', ''),
    ('_40ZView', 'Circle2.Circle2Offset', 'NumericTextBox', 12, 'Circle 2 Offset', -1, 'M', ''),
    ('_40ZView', 'Circle2.Circle2TimeDelay', 'NumericTextBox', 13, 'Circle 2 Time Delay', -1, 'M', ''),
    ('_40ZView', 'Circle2.Circle2VoltPickup', 'NumericTextBox', 14, 'Circle 2 Voltage Pickup', -1, 'M', ''),
    ('_40ZView', 'Circle2.Circle2VoltTimeDelay', 'NumericTextBox', 15, 'Circle 2 Voltage Time Delay', -1, 'M', ''),
    ('_40ZView', 'Units', 'GroupBox', 16, 'Graph Units', -1, 'M', ''),
    ('_40ZView', 'Units.Secondary', 'RadioControl', 17, 'Secondary', -1, 'M', ''),
    ('_40ZView', 'Units.Primary', 'RadioControl', 18, 'Primary', -1, 'M', ''),
    ('_40ZView', 'ZedGraph', 'ZedGraph', 19, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_40ZView_______:Mode', 3, '_40Z.Mode.Group#', '10400000,20400000,30400000,40400000', 'List', 'Mode', 1, 6, '_40ZModeList', 1),
    ('_40ZView_______:Blinder', 3, '_40Z.Blinder.Group#', '10400001,20400001,30400001,40400001', 'Angle', 'Blinder Angle', 1, 6, '', 1),
    ('_40ZView_______:Circle1Diameter', 3, '_40Z.Circle1Diameter.Group#', '10400002,20400002,30400002,40400002', 'Impedance', 'Circle 1 Diameter', 1, 6, '', 1),
    ('_40ZView_______:Circle1Offset', 3, '_40Z.Circle1Offset.Group#', '10400003,20400003,30400003,40400003', 'Impedance', 'Circle 1 Offset', 1, 6, '', 1),
    ('_40ZView_______:Circle1TimeDelay', 3, '_40Z.Circle1TimeDelay.Group#', '10400004,20400004,30400004,40400004', 'Time', 'Circle 1 Time Delay', 1, 6, '', 1),
    ('_40ZView_______:Circle1VoltPickup', 3, '_40Z.Circle1VoltPickup.Group#', '10400005,20400005,30400005,40400005', 'Voltage', 'Circle 1 Voltage Pickup', 1, 6, '', 1),
    ('_40ZView_______:Circle1VoltTimeDelay', 3, '_40Z.Circle1VoltTimeDelay.Group#', '10400006,20400006,30400006,40400006', 'Time', 'Circle 1 Voltage Time Delay', 1, 6, '', 1),
    ('_40ZView_______:Circle2Diameter', 3, '_40Z.Circle2Diameter.Group#', '10400007,20400007,30400007,40400007', 'Impedance', 'Circle 2 Diameter', 1, 6, '', 1),
    ('_40ZView_______:Circle2Offset', 3, '_40Z.Circle2Offset.Group#', '10400008,20400008,30400008,40400008', 'Impedance', 'Circle 2 Offset', 1, 6, '', 1),
    ('_40ZView_______:Circle2TimeDelay', 3, '_40Z.Circle2TimeDelay.Group#', '10400009,20400009,30400009,40400009', 'Time', 'Circle 2 Time Delay', 1, 6, '', 1),
    ('_40ZView_______:Circle2VoltPickup', 3, '_40Z.Circle2VoltPickup.Group#', '10400010,20400010,30400010,40400010', 'Voltage', 'Circle 2 Voltage Pickup', 1, 6, '', 1),
    ('_40ZView_______:Circle2VoltTimeDelay', 3, '_40Z.Circle2VoltTimeDelay.Group#', '10400011,20400011,30400011,40400011', 'Time', 'Circle 2 Voltage Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_40Z.Mode.Group0', '0'),
    ('_40Z.Mode.Group1', '0'),
    ('_40Z.Mode.Group2', '0'),
    ('_40Z.Mode.Group3', '0'),
    ('_40Z.Blinder.Group0', '-13'),
    ('_40Z.Blinder.Group1', '-13'),
    ('_40Z.Blinder.Group2', '-13'),
    ('_40Z.Blinder.Group3', '-13'),
    ('_40Z.Circle1Diameter.Group0', '20'),
    ('_40Z.Circle1Diameter.Group1', '20'),
    ('_40Z.Circle1Diameter.Group2', '20'),
    ('_40Z.Circle1Diameter.Group3', '20'),
    ('_40Z.Circle1Offset.Group0', '2'),
    ('_40Z.Circle1Offset.Group1', '2'),
    ('_40Z.Circle1Offset.Group2', '2'),
    ('_40Z.Circle1Offset.Group3', '2'),
    ('_40Z.Circle1TimeDelay.Group0', '100'),
    ('_40Z.Circle1TimeDelay.Group1', '100'),
    ('_40Z.Circle1TimeDelay.Group2', '100'),
    ('_40Z.Circle1TimeDelay.Group3', '100'),
    ('_40Z.Circle1VoltPickup.Group0', '60'),
    ('_40Z.Circle1VoltPickup.Group1', '60'),
    ('_40Z.Circle1VoltPickup.Group2', '60'),
    ('_40Z.Circle1VoltPickup.Group3', '60'),
    ('_40Z.Circle1VoltTimeDelay.Group0', '100'),
    ('_40Z.Circle1VoltTimeDelay.Group1', '100'),
    ('_40Z.Circle1VoltTimeDelay.Group2', '100'),
    ('_40Z.Circle1VoltTimeDelay.Group3', '100'),
    ('_40Z.Circle2Diameter.Group0', '10'),
    ('_40Z.Circle2Diameter.Group1', '10'),
    ('_40Z.Circle2Diameter.Group2', '10'),
    ('_40Z.Circle2Diameter.Group3', '10'),
    ('_40Z.Circle2Offset.Group0', '2'),
    ('_40Z.Circle2Offset.Group1', '2'),
    ('_40Z.Circle2Offset.Group2', '2'),
    ('_40Z.Circle2Offset.Group3', '2'),
    ('_40Z.Circle2TimeDelay.Group0', '100'),
    ('_40Z.Circle2TimeDelay.Group1', '100'),
    ('_40Z.Circle2TimeDelay.Group2', '100'),
    ('_40Z.Circle2TimeDelay.Group3', '100'),
    ('_40Z.Circle2VoltPickup.Group0', '60'),
    ('_40Z.Circle2VoltPickup.Group1', '60'),
    ('_40Z.Circle2VoltPickup.Group2', '60'),
    ('_40Z.Circle2VoltPickup.Group3', '60'),
    ('_40Z.Circle2VoltTimeDelay.Group0', '100'),
    ('_40Z.Circle2VoltTimeDelay.Group1', '100'),
    ('_40Z.Circle2VoltTimeDelay.Group2', '100'),
    ('_40Z.Circle2VoltTimeDelay.Group3', '100');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('2.7', 'Loss of Excitation (40Z)', '_40ZView', '_40ZController', 1);

-- Out of step 78OOS (BaslerIXSATROBE111 _78OOSController: a mho circle with two blinders drawn beside the element's group; group
-- settings, key G + 0410xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_78OOSView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_78OOSView', '_78OOSGroup', 'GroupBox', 0, 'Out of Step', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupMode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupSource', 'ComboBox', 2, 'Source', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupMinI1', 'NumericTextBox', 3, 'Minimum Positive-Sequence Current', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupBlinderAngle', 'NumericTextBox', 4, 'Blinder Angle', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupBlinderAOffset', 'NumericTextBox', 5, 'Blinder A Offset', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupBlinderBOffset', 'NumericTextBox', 6, 'Blinder B Offset', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupBlinderTraverseTimeDelay', 'NumericTextBox', 7, 'Blinder Traverse Time Delay', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupForwardReach', 'NumericTextBox', 8, 'Forward Reach', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupReverseReach', 'NumericTextBox', 9, 'Reverse Reach', -1, 'M', ''),
    ('_78OOSView', '_78OOSGroup._78OOSGroupTripDelay', 'NumericTextBox', 10, 'Trip Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_78OOSView_____:_78OOSGroupMode', 3, '_78OOS.Mode.Group#', '10410000,20410000,30410000,40410000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_78OOSView_____:_78OOSGroupSource', 3, '_78OOS.Source.Group#', '10410001,20410001,30410001,40410001', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_78OOSView_____:_78OOSGroupMinI1', 3, '_78OOS.MinI1.Group#', '10410002,20410002,30410002,40410002', 'Current', 'Minimum Positive-Sequence Current', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupBlinderAngle', 3, '_78OOS.BlinderAngle.Group#', '10410003,20410003,30410003,40410003', 'Angle', 'Blinder Angle', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupBlinderAOffset', 3, '_78OOS.BlinderAOffset.Group#', '10410004,20410004,30410004,40410004', 'Impedance', 'Blinder A Offset', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupBlinderBOffset', 3, '_78OOS.BlinderBOffset.Group#', '10410005,20410005,30410005,40410005', 'Impedance', 'Blinder B Offset', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupBlinderTraverseTimeDelay', 3, '_78OOS.BlinderTraverseTimeDelay.Group#', '10410006,20410006,30410006,40410006', 'Time', 'Blinder Traverse Time Delay', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupForwardReach', 3, '_78OOS.ForwardReach.Group#', '10410007,20410007,30410007,40410007', 'Impedance', 'Forward Reach', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupReverseReach', 3, '_78OOS.ReverseReach.Group#', '10410008,20410008,30410008,40410008', 'Impedance', 'Reverse Reach', 1, 6, '', 1),
    ('_78OOSView_____:_78OOSGroupTripDelay', 3, '_78OOS.TripDelay.Group#', '10410009,20410009,30410009,40410009', 'Time', 'Trip Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_78OOS.Mode.Group0', '0'),
    ('_78OOS.Mode.Group1', '0'),
    ('_78OOS.Mode.Group2', '0'),
    ('_78OOS.Mode.Group3', '0'),
    ('_78OOS.Source.Group0', '0'),
    ('_78OOS.Source.Group1', '0'),
    ('_78OOS.Source.Group2', '0'),
    ('_78OOS.Source.Group3', '0'),
    ('_78OOS.MinI1.Group0', '1'),
    ('_78OOS.MinI1.Group1', '1'),
    ('_78OOS.MinI1.Group2', '1'),
    ('_78OOS.MinI1.Group3', '1'),
    ('_78OOS.BlinderAngle.Group0', '80'),
    ('_78OOS.BlinderAngle.Group1', '80'),
    ('_78OOS.BlinderAngle.Group2', '80'),
    ('_78OOS.BlinderAngle.Group3', '80'),
    ('_78OOS.BlinderAOffset.Group0', '5'),
    ('_78OOS.BlinderAOffset.Group1', '5'),
    ('_78OOS.BlinderAOffset.Group2', '5'),
    ('_78OOS.BlinderAOffset.Group3', '5'),
    ('_78OOS.BlinderBOffset.Group0', '5'),
    ('_78OOS.BlinderBOffset.Group1', '5'),
    ('_78OOS.BlinderBOffset.Group2', '5'),
    ('_78OOS.BlinderBOffset.Group3', '5'),
    ('_78OOS.BlinderTraverseTimeDelay.Group0', '50'),
    ('_78OOS.BlinderTraverseTimeDelay.Group1', '50'),
    ('_78OOS.BlinderTraverseTimeDelay.Group2', '50'),
    ('_78OOS.BlinderTraverseTimeDelay.Group3', '50'),
    ('_78OOS.ForwardReach.Group0', '20'),
    ('_78OOS.ForwardReach.Group1', '20'),
    ('_78OOS.ForwardReach.Group2', '20'),
    ('_78OOS.ForwardReach.Group3', '20'),
    ('_78OOS.ReverseReach.Group0', '5'),
    ('_78OOS.ReverseReach.Group1', '5'),
    ('_78OOS.ReverseReach.Group2', '5'),
    ('_78OOS.ReverseReach.Group3', '5'),
    ('_78OOS.TripDelay.Group0', '100'),
    ('_78OOS.TripDelay.Group1', '100'),
    ('_78OOS.TripDelay.Group2', '100'),
    ('_78OOS.TripDelay.Group3', '100');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('2.8', 'Out of Step (78OOS)', '_78OOSView', '_78OOSController', 1);

-- Distance 21 (BaslerIXSATROBE111 _21Controller: two mho zones drawn beside their groups; the delta compensation group opens while a
-- zone is enabled in any settings group; group settings, key G + 0420xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_21View', '', 1, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_21View', '_21Group1', 'GroupBox', 0, 'Zone 1', -1, 'M', ''), ('_21View', '_21Group2', 'GroupBox', 20, 'Zone 2', -1, 'M', ''),
    ('_21View', 'DeltaCompGroup', 'GroupBox', 40, 'Delta Compensation', -1, 'M', ''),
    ('_21View', '_21Group1._21Group1Mode', 'ComboBox', 1, 'Zone 1 Mode', -1, 'M', ''),
    ('_21View', '_21Group1._21Group1Diameter', 'NumericTextBox', 2, 'Zone 1 Diameter', -1, 'M', ''),
    ('_21View', '_21Group1._21Group1Offset', 'NumericTextBox', 3, 'Zone 1 Offset', -1, 'M', ''),
    ('_21View', '_21Group1._21Group1TorqueAngle', 'NumericTextBox', 4, 'Zone 1 Maximum Torque Angle', -1, 'M', ''),
    ('_21View', '_21Group1._21Group1TimeDelay', 'NumericTextBox', 5, 'Zone 1 Time Delay', -1, 'M', ''),
    ('_21View', '_21Group2._21Group2Mode', 'ComboBox', 26, 'Zone 2 Mode', -1, 'M', ''),
    ('_21View', '_21Group2._21Group2Diameter', 'NumericTextBox', 27, 'Zone 2 Diameter', -1, 'M', ''),
    ('_21View', '_21Group2._21Group2Offset', 'NumericTextBox', 28, 'Zone 2 Offset', -1, 'M', ''),
    ('_21View', '_21Group2._21Group2TorqueAngle', 'NumericTextBox', 29, 'Zone 2 Maximum Torque Angle', -1, 'M', ''),
    ('_21View', '_21Group2._21Group2TimeDelay', 'NumericTextBox', 30, 'Zone 2 Time Delay', -1, 'M', ''),
    ('_21View', 'DeltaCompGroup.DeltaCompGroupAngle', 'NumericTextBox', 51, 'Delta Compensation Angle', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_21View________:_21Group1Mode', 3, '_21_1.Mode.Group#', '10420000,20420000,30420000,40420000', 'List', 'Zone 1 Mode', 1, 6, 'OnOffList', 1),
    ('_21View________:_21Group1Diameter', 3, '_21_1.Diameter.Group#', '10420001,20420001,30420001,40420001', 'Impedance', 'Zone 1 Diameter', 1, 6, '', 1),
    ('_21View________:_21Group1Offset', 3, '_21_1.Offset.Group#', '10420002,20420002,30420002,40420002', 'Impedance', 'Zone 1 Offset', 1, 6, '', 1),
    ('_21View________:_21Group1TorqueAngle', 3, '_21_1.TorqueAngle.Group#', '10420003,20420003,30420003,40420003', 'Angle', 'Zone 1 Maximum Torque Angle', 1, 6, '', 1),
    ('_21View________:_21Group1TimeDelay', 3, '_21_1.TimeDelay.Group#', '10420004,20420004,30420004,40420004', 'Time', 'Zone 1 Time Delay', 1, 6, '', 1),
    ('_21View________:_21Group2Mode', 3, '_21_2.Mode.Group#', '10420005,20420005,30420005,40420005', 'List', 'Zone 2 Mode', 1, 6, 'OnOffList', 1),
    ('_21View________:_21Group2Diameter', 3, '_21_2.Diameter.Group#', '10420006,20420006,30420006,40420006', 'Impedance', 'Zone 2 Diameter', 1, 6, '', 1),
    ('_21View________:_21Group2Offset', 3, '_21_2.Offset.Group#', '10420007,20420007,30420007,40420007', 'Impedance', 'Zone 2 Offset', 1, 6, '', 1),
    ('_21View________:_21Group2TorqueAngle', 3, '_21_2.TorqueAngle.Group#', '10420008,20420008,30420008,40420008', 'Angle', 'Zone 2 Maximum Torque Angle', 1, 6, '', 1),
    ('_21View________:_21Group2TimeDelay', 3, '_21_2.TimeDelay.Group#', '10420009,20420009,30420009,40420009', 'Time', 'Zone 2 Time Delay', 1, 6, '', 1),
    ('_21View________:DeltaCompGroupAngle', 3, '_21.DeltaCompAngle.Group#', '10420010,20420010,30420010,40420010', 'Angle', 'Delta Compensation Angle', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_21_1.Mode.Group0', '0'),
    ('_21_1.Mode.Group1', '0'),
    ('_21_1.Mode.Group2', '0'),
    ('_21_1.Mode.Group3', '0'),
    ('_21_1.Diameter.Group0', '10'),
    ('_21_1.Diameter.Group1', '10'),
    ('_21_1.Diameter.Group2', '10'),
    ('_21_1.Diameter.Group3', '10'),
    ('_21_1.Offset.Group0', '1'),
    ('_21_1.Offset.Group1', '1'),
    ('_21_1.Offset.Group2', '1'),
    ('_21_1.Offset.Group3', '1'),
    ('_21_1.TorqueAngle.Group0', '80'),
    ('_21_1.TorqueAngle.Group1', '80'),
    ('_21_1.TorqueAngle.Group2', '80'),
    ('_21_1.TorqueAngle.Group3', '80'),
    ('_21_1.TimeDelay.Group0', '0'),
    ('_21_1.TimeDelay.Group1', '0'),
    ('_21_1.TimeDelay.Group2', '0'),
    ('_21_1.TimeDelay.Group3', '0'),
    ('_21_2.Mode.Group0', '0'),
    ('_21_2.Mode.Group1', '0'),
    ('_21_2.Mode.Group2', '0'),
    ('_21_2.Mode.Group3', '0'),
    ('_21_2.Diameter.Group0', '10'),
    ('_21_2.Diameter.Group1', '10'),
    ('_21_2.Diameter.Group2', '10'),
    ('_21_2.Diameter.Group3', '10'),
    ('_21_2.Offset.Group0', '1'),
    ('_21_2.Offset.Group1', '1'),
    ('_21_2.Offset.Group2', '1'),
    ('_21_2.Offset.Group3', '1'),
    ('_21_2.TorqueAngle.Group0', '80'),
    ('_21_2.TorqueAngle.Group1', '80'),
    ('_21_2.TorqueAngle.Group2', '80'),
    ('_21_2.TorqueAngle.Group3', '80'),
    ('_21_2.TimeDelay.Group0', '0'),
    ('_21_2.TimeDelay.Group1', '0'),
    ('_21_2.TimeDelay.Group2', '0'),
    ('_21_2.TimeDelay.Group3', '0'),
    ('_21.DeltaCompAngle.Group0', '0'),
    ('_21.DeltaCompAngle.Group1', '0'),
    ('_21.DeltaCompAngle.Group2', '0'),
    ('_21.DeltaCompAngle.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('2.9', 'Distance (21)', '_21View', '_21Controller', 1);

-- Instantaneous overcurrent 50 (BaslerIXSATROBE111 _50Controller on BaslerIXSATROScreenLibrary's: Source and Direction Source follow the CT sets the style gives; the ground mode names Source IG1/IG2; group settings, key G + 0700xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_50ModeList', 0, '0', 'Disabled'),
    ('_50ModeList', 1, '1', 'Phase A (IA)'),
    ('_50ModeList', 2, '2', 'Phase B (IB)'),
    ('_50ModeList', 3, '3', 'Phase C (IC)'),
    ('_50ModeList', 4, '4', '3 Phase'),
    ('_50ModeList', 5, '5', 'Neutral (3I0)'),
    ('_50ModeList', 6, '6', 'Negative Sequence (I2)'),
    ('_50ModeList', 7, '7', 'Ground (IG)'),
    ('_50ModeList', 8, '8', 'Positive Sequence (I1)'),
    ('_50ModeList', 9, '9', 'Unbalance (Unb)'),
    ('DirectionList', 0, '0', 'Forward'),
    ('DirectionList', 1, '1', 'Reverse'),
    ('DirectionList', 2, '2', 'Non-Directional'),
    ('_67SourceList', 0, '0', '67-1'),
    ('_67SourceList', 1, '1', '67-2');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_50View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_50View', 'GroupBox', 'GroupBox', 0, '50 Element', -1, 'M', ''),
    ('_50View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_50View', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_50View', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', ''),
    ('_50View', 'GroupBox.Source', 'ComboBox', 4, 'Source', -1, 'M', ''),
    ('_50View', 'GroupBox.Direction', 'ComboBox', 5, 'Direction', -1, 'M', ''),
    ('_50View', 'GroupBox.DirectionSource', 'ComboBox', 6, 'Direction Source', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_50View________1:Mode', 3, '_501.Mode.Group#', '10700000,20700000,30700000,40700000', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________1:Pickup', 3, '_501.Pickup.Group#', '10700001,20700001,30700001,40700001', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________1:TimeDelay', 3, '_501.TimeDelay.Group#', '10700002,20700002,30700002,40700002', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________1:Source', 3, '_501.Source.Group#', '10700003,20700003,30700003,40700003', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_50View________1:Direction', 3, '_501.Direction.Group#', '10700004,20700004,30700004,40700004', 'List', 'Direction', 1, 6, 'DirectionList', 1),
    ('_50View________1:DirectionSource', 3, '_501.DirectionSource.Group#', '10700005,20700005,30700005,40700005', 'List', 'Direction Source', 1, 6, '_67SourceList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_501.Mode.Group0', '0'), ('_501.Mode.Group1', '0'), ('_501.Mode.Group2', '0'), ('_501.Mode.Group3', '0'),
    ('_501.Pickup.Group0', '0'), ('_501.Pickup.Group1', '0'), ('_501.Pickup.Group2', '0'), ('_501.Pickup.Group3', '0'),
    ('_501.TimeDelay.Group0', '0'), ('_501.TimeDelay.Group1', '0'), ('_501.TimeDelay.Group2', '0'), ('_501.TimeDelay.Group3', '0'),
    ('_501.Source.Group0', '0'), ('_501.Source.Group1', '0'), ('_501.Source.Group2', '0'), ('_501.Source.Group3', '0'),
    ('_501.Direction.Group0', '2'), ('_501.Direction.Group1', '2'), ('_501.Direction.Group2', '2'), ('_501.Direction.Group3', '2'),
    ('_501.DirectionSource.Group0', '0'), ('_501.DirectionSource.Group1', '0'), ('_501.DirectionSource.Group2', '0'), ('_501.DirectionSource.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.10', 'Instantaneous Overcurrent (50-1)', '_50View', '1', '_50Controller', 1);
-- 50-2 to 50-9, as 50-1 (the summaries read each element's mode and pickup; element n's keys 100 x (n - 1) after 50-1's).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 9)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, '_50' || n || substr(SettingName, 5),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE '_50View________1:%';
WITH RECURSIVE e(n) AS (SELECT 2 UNION ALL SELECT n + 1 FROM e WHERE n < 9)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_50' || n || substr(SettingName, 5), Data FROM e CROSS JOIN DefaultSettings WHERE SettingName LIKE '_501.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.41', 'Instantaneous Overcurrent (50-2)', '_50View', '2', '_50Controller', 1),
    ('2.42', 'Instantaneous Overcurrent (50-3)', '_50View', '3', '_50Controller', 1),
    ('2.43', 'Instantaneous Overcurrent (50-4)', '_50View', '4', '_50Controller', 1),
    ('2.44', 'Instantaneous Overcurrent (50-5)', '_50View', '5', '_50Controller', 1),
    ('2.45', 'Instantaneous Overcurrent (50-6)', '_50View', '6', '_50Controller', 1),
    ('2.46', 'Instantaneous Overcurrent (50-7)', '_50View', '7', '_50Controller', 1),
    ('2.47', 'Instantaneous Overcurrent (50-8)', '_50View', '8', '_50Controller', 1),
    ('2.48', 'Instantaneous Overcurrent (50-9)', '_50View', '9', '_50Controller', 1);
-- Directional power 32 (BaslerIXSATROBE111 _32Controller: a 3W-D phase VT leaves the modes Disabled and Total; Over/Under opens while enabled without 61850; group settings, key G + 0500xxx, the Over/Under G + 0500005).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_32ModeList', 0, '0', 'Disabled'),
    ('_32ModeList', 1, '1', '1 of 3'),
    ('_32ModeList', 2, '2', '2 of 3'),
    ('_32ModeList', 3, '3', '3 of 3'),
    ('_32ModeList', 4, '4', 'Total'),
    ('OverUnderList', 0, '0', 'Over'),
    ('OverUnderList', 1, '1', 'Under');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_32View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_32View', 'GroupBox', 'GroupBox', 0, '32 Element', -1, 'M', ''),
    ('_32View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_32View', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_32View', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', ''),
    ('_32View', 'GroupBox.OverUnder', 'ComboBox', 4, 'Over/Under', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_32View________1:Mode', 3, '_321.Mode.Group#', '10500000,20500000,30500000,40500000', 'List', 'Mode', 1, 6, '_32ModeList', 1),
    ('_32View________1:Pickup', 3, '_321.Pickup.Group#', '10500001,20500001,30500001,40500001', 'Power', 'Pickup', 1, 6, '', 1),
    ('_32View________1:TimeDelay', 3, '_321.TimeDelay.Group#', '10500002,20500002,30500002,40500002', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_32View________1:OverUnder', 3, '_32.Over_Under.Group#', '10500005,20500005,30500005,40500005', 'List', 'Over/Under', 1, 6, 'OverUnderList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_321.Mode.Group0', '0'), ('_321.Mode.Group1', '0'), ('_321.Mode.Group2', '0'), ('_321.Mode.Group3', '0'),
    ('_321.Pickup.Group0', '0'), ('_321.Pickup.Group1', '0'), ('_321.Pickup.Group2', '0'), ('_321.Pickup.Group3', '0'),
    ('_321.TimeDelay.Group0', '0'), ('_321.TimeDelay.Group1', '0'), ('_321.TimeDelay.Group2', '0'), ('_321.TimeDelay.Group3', '0'),
    ('_32.Over_Under.Group0', '0'), ('_32.Over_Under.Group1', '0'), ('_32.Over_Under.Group2', '0'), ('_32.Over_Under.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.11', 'Directional Power (32-1)', '_32View', '1', '_32Controller', 1);
-- 32-2, as 32-1 (the summaries read its mode and pickup; its keys 100 after 32-1's, as its Over/Under's).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_32View________2:Mode', 3, '_322.Mode.Group#', '10500100,20500100,30500100,40500100', 'List', 'Mode', 1, 6, '_32ModeList', 1),
    ('_32View________2:Pickup', 3, '_322.Pickup.Group#', '10500101,20500101,30500101,40500101', 'Power', 'Pickup', 1, 6, '', 1),
    ('_32View________2:TimeDelay', 3, '_322.TimeDelay.Group#', '10500102,20500102,30500102,40500102', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_32View________2:OverUnder', 3, '_132.Over_Under.Group#', '10500105,20500105,30500105,40500105', 'List', 'Over/Under', 1, 6, 'OverUnderList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_322.Mode.Group0', '0'), ('_322.Mode.Group1', '0'), ('_322.Mode.Group2', '0'), ('_322.Mode.Group3', '0'),
    ('_322.Pickup.Group0', '0'), ('_322.Pickup.Group1', '0'), ('_322.Pickup.Group2', '0'), ('_322.Pickup.Group3', '0'),
    ('_322.TimeDelay.Group0', '0'), ('_322.TimeDelay.Group1', '0'), ('_322.TimeDelay.Group2', '0'), ('_322.TimeDelay.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.37', 'Directional Power (32-2)', '_32View', '2', '_32Controller', 1);
-- Sync check 25 (BaslerIXSATROBE111 _25Controller on BaslerIXSATROScreenLibrary's: the settings of the domain's 25 enable list open with the mode; group settings, key G + 0200xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_25View', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_25View', 'MainGroup', 'GroupBox', 0, 'Sync Check', -1, 'M', ''),
    ('_25View', 'MainGroup.MainGroupMode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_25View', 'MainGroup.MainGroupPhaseAngle', 'NumericTextBox', 2, 'Phase Angle', -1, 'M', ''),
    ('_25View', 'MainGroup.MainGroupSlipFreq', 'NumericTextBox', 3, 'Slip Frequency', -1, 'M', ''),
    ('_25View', 'MainGroup.MainGroupVoltageDiff', 'NumericTextBox', 4, 'Voltage Difference', -1, 'M', ''),
    ('_25View', 'MainGroup.MainGroupVs>Vd', 'CheckBox', 5, 'Phase Voltage > Aux Voltage', -1, 'M', ''),
    ('_25View', 'SensingGroup', 'GroupBox', 6, 'Sensing', -1, 'M', ''),
    ('_25View', 'SensingGroup.SensingGroupAngleComp', 'NumericTextBox', 7, 'Angle Compensation', -1, 'M', ''),
    ('_25View', 'VoltMonGroup', 'GroupBox', 8, 'Voltage Monitor', -1, 'M', ''),
    ('_25View', 'VoltMonGroup.VoltMonGroupLiveVolt', 'NumericTextBox', 9, 'Live Voltage', -1, 'M', ''),
    ('_25View', 'VoltMonGroup.VoltMonGroupDeadVolt', 'NumericTextBox', 10, 'Dead Voltage', -1, 'M', ''),
    ('_25View', 'VoltMonGroup.VoltMonGroupDropoutDelay', 'NumericTextBox', 11, 'Dropout Delay', -1, 'M', ''),
    ('_25View', 'VoltMonLogicGroup', 'GroupBox', 12, 'Voltage Monitor Logic', -1, 'M', ''),
    ('_25View', 'VoltMonLogicGroup.VoltMonLogicGroupDPhase_DAux', 'CheckBox', 13, 'Dead Phase / Dead Aux', -1, 'M', ''),
    ('_25View', 'VoltMonLogicGroup.VoltMonLogicGroupDPhase_LAux', 'CheckBox', 14, 'Dead Phase / Live Aux', -1, 'M', ''),
    ('_25View', 'VoltMonLogicGroup.VoltMonLogicGroupLPhase_DAux', 'CheckBox', 15, 'Live Phase / Dead Aux', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25View________:MainGroupMode', 3, '_25.MainGroupMode.Group#', '10200000,20200000,30200000,40200000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_25View________:MainGroupPhaseAngle', 3, '_25.MainGroupPhaseAngle.Group#', '10200001,20200001,30200001,40200001', 'Angle', 'Phase Angle', 1, 6, '', 1),
    ('_25View________:MainGroupSlipFreq', 3, '_25.MainGroupSlipFreq.Group#', '10200002,20200002,30200002,40200002', 'Number', 'Slip Frequency', 1, 6, '', 1),
    ('_25View________:MainGroupVoltageDiff', 3, '_25.MainGroupVoltageDiff.Group#', '10200003,20200003,30200003,40200003', 'Number', 'Voltage Difference', 1, 6, '', 1),
    ('_25View________:MainGroupVs>Vd', 3, '_25.MainGroupVs>Vd#', '10200004,20200004,30200004,40200004', 'OnOff', 'Phase Voltage > Aux Voltage', 1, 6, 'OnOffList', 1),
    ('_25View________:SensingGroupAngleComp', 3, '_25.SensingGroupAngleComp.Group#', '10200005,20200005,30200005,40200005', 'Angle', 'Angle Compensation', 1, 6, '', 1),
    ('_25View________:VoltMonGroupLiveVolt', 3, '_25.VoltMonGroupLiveVolt.Group#', '10200006,20200006,30200006,40200006', 'Voltage', 'Live Voltage', 1, 6, '', 1),
    ('_25View________:VoltMonGroupDeadVolt', 3, '_25.VoltMonGroupDeadVolt.Group#', '10200007,20200007,30200007,40200007', 'Voltage', 'Dead Voltage', 1, 6, '', 1),
    ('_25View________:VoltMonGroupDropoutDelay', 3, '_25.VoltMonGroupDropoutDelay.Group#', '10200008,20200008,30200008,40200008', 'Time', 'Dropout Delay', 1, 6, '', 1),
    ('_25View________:VoltMonLogicGroupDPhase_DAux', 3, '_25.VoltMonLogicGroupDPhase_DAux.Group#', '10200009,20200009,30200009,40200009', 'OnOff', 'Dead Phase / Dead Aux', 1, 6, 'OnOffList', 1),
    ('_25View________:VoltMonLogicGroupDPhase_LAux', 3, '_25.VoltMonLogicGroupDPhase_LAux.Group#', '10200010,20200010,30200010,40200010', 'OnOff', 'Dead Phase / Live Aux', 1, 6, 'OnOffList', 1),
    ('_25View________:VoltMonLogicGroupLPhase_DAux', 3, '_25.VoltMonLogicGroupLPhase_DAux.Group#', '10200011,20200011,30200011,40200011', 'OnOff', 'Live Phase / Dead Aux', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_25.MainGroupMode.Group0', '0'), ('_25.MainGroupMode.Group1', '0'), ('_25.MainGroupMode.Group2', '0'), ('_25.MainGroupMode.Group3', '0'),
    ('_25.MainGroupPhaseAngle.Group0', '10'), ('_25.MainGroupPhaseAngle.Group1', '10'), ('_25.MainGroupPhaseAngle.Group2', '10'), ('_25.MainGroupPhaseAngle.Group3', '10'),
    ('_25.MainGroupSlipFreq.Group0', '0.1'), ('_25.MainGroupSlipFreq.Group1', '0.1'), ('_25.MainGroupSlipFreq.Group2', '0.1'), ('_25.MainGroupSlipFreq.Group3', '0.1'),
    ('_25.MainGroupVoltageDiff.Group0', '10'), ('_25.MainGroupVoltageDiff.Group1', '10'), ('_25.MainGroupVoltageDiff.Group2', '10'), ('_25.MainGroupVoltageDiff.Group3', '10'),
    ('_25.MainGroupVs>Vd0', '0'), ('_25.MainGroupVs>Vd1', '0'), ('_25.MainGroupVs>Vd2', '0'), ('_25.MainGroupVs>Vd3', '0'),
    ('_25.SensingGroupAngleComp.Group0', '0'), ('_25.SensingGroupAngleComp.Group1', '0'), ('_25.SensingGroupAngleComp.Group2', '0'), ('_25.SensingGroupAngleComp.Group3', '0'),
    ('_25.VoltMonGroupLiveVolt.Group0', '60'), ('_25.VoltMonGroupLiveVolt.Group1', '60'), ('_25.VoltMonGroupLiveVolt.Group2', '60'), ('_25.VoltMonGroupLiveVolt.Group3', '60'),
    ('_25.VoltMonGroupDeadVolt.Group0', '20'), ('_25.VoltMonGroupDeadVolt.Group1', '20'), ('_25.VoltMonGroupDeadVolt.Group2', '20'), ('_25.VoltMonGroupDeadVolt.Group3', '20'),
    ('_25.VoltMonGroupDropoutDelay.Group0', '50'), ('_25.VoltMonGroupDropoutDelay.Group1', '50'), ('_25.VoltMonGroupDropoutDelay.Group2', '50'), ('_25.VoltMonGroupDropoutDelay.Group3', '50'),
    ('_25.VoltMonLogicGroupDPhase_DAux.Group0', '0'), ('_25.VoltMonLogicGroupDPhase_DAux.Group1', '0'), ('_25.VoltMonLogicGroupDPhase_DAux.Group2', '0'), ('_25.VoltMonLogicGroupDPhase_DAux.Group3', '0'),
    ('_25.VoltMonLogicGroupDPhase_LAux.Group0', '0'), ('_25.VoltMonLogicGroupDPhase_LAux.Group1', '0'), ('_25.VoltMonLogicGroupDPhase_LAux.Group2', '0'), ('_25.VoltMonLogicGroupDPhase_LAux.Group3', '0'),
    ('_25.VoltMonLogicGroupLPhase_DAux.Group0', '0'), ('_25.VoltMonLogicGroupLPhase_DAux.Group1', '0'), ('_25.VoltMonLogicGroupLPhase_DAux.Group2', '0'), ('_25.VoltMonLogicGroupLPhase_DAux.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.12', 'Sync Check (25)', '_25View', '', '_25Controller', 1);
-- Auxiliary undervoltage 27X (BaslerIXSATROBE111 _27XController on BaslerIXSATROScreenLibrary's: definite or inverse timing, the programmable curve and its graph; the pickup reads Vpp for a Vx mode on a phase-to-phase aux VT; group settings, key G + 0300xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_27XModeList', 0, '0', 'Disabled'),
    ('_27XModeList', 1, '1', '3V0'),
    ('_27XModeList', 2, '2', 'V1'),
    ('_27XModeList', 3, '3', 'V2'),
    ('_27XModeList', 4, '4', 'Vx Fundamental'),
    ('_27XModeList', 5, '5', 'Vx Third Harmonic'),
    ('TimingModeList', 0, '0', 'Definite'),
    ('TimingModeList', 1, '1', 'Inverse'),
    ('VoltageCurveList', 0, '0', 'Standard'),
    ('VoltageCurveList', 1, '1', 'Table Curve 1'),
    ('VoltageCurveList', 2, '2', 'Table Curve 2'),
    ('VoltageCurveList', 3, '3', 'Table Curve 3'),
    ('VoltageCurveList', 4, '4', 'Table Curve 4');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_27XView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_27XView', 'GroupBox', 'GroupBox', 0, '27X Element', -1, 'M', ''),
    ('_27XView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_27XView', 'GroupBox.TimingMode', 'ComboBox', 2, 'Timing Mode', -1, 'M', ''),
    ('_27XView', 'GroupBox.Pickup', 'NumericTextBox', 3, 'Pickup', -1, 'M', ''),
    ('_27XView', 'GroupBox.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M', ''),
    ('_27XView', 'GroupBox.TimeDelay', 'NumericTextBox', 5, 'Time Delay', -1, 'M', ''),
    ('_27XView', 'GroupBox.CurveIndex', 'ComboBox', 6, 'Curve', -1, 'M', ''),
    ('_27XView', 'GroupBox.UseInstReset', 'ComboBox', 7, 'Instantaneous Reset', -1, 'M', ''),
    ('_27XView', 'GroupBox.TMS', 'NumericTextBox', 8, 'Time Dial', -1, 'M', ''),
    ('_27XView', 'PCurveGroup', 'GroupBox', 9, 'Programmable Curve', -1, 'M', ''),
    ('_27XView', 'PCurveGroup.PCurveGroupAConstant', 'NumericTextBox', 10, 'A', -1, 'M', ''),
    ('_27XView', 'PCurveGroup.PCurveGroupBConstant', 'NumericTextBox', 11, 'B', -1, 'M', ''),
    ('_27XView', 'PCurveGroup.PCurveGroupCConstant', 'NumericTextBox', 12, 'C', -1, 'M', ''),
    ('_27XView', 'PCurveGroup.PCurveGroupNConstant', 'NumericTextBox', 13, 'N', -1, 'M', ''),
    ('_27XView', 'PCurveGroup.PCurveGroupRConstant', 'NumericTextBox', 14, 'R', -1, 'M', ''),
    ('_27XView', 'Display', 'GroupBox', 15, 'Curve Display', -1, 'M', ''),
    ('_27XView', 'Display.DisplayPickup', 'RadioControl', 16, 'Pickup', -1, 'M', 'Checked=True'),
    ('_27XView', 'Display.DisplayReset', 'RadioControl', 17, 'Reset', -1, 'M', ''),
    ('_27XView', 'ZedGraph', 'ZedGraph', 18, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27XView_______1:Mode', 3, '_27X1.Mode.Group#', '10300000,20300000,30300000,40300000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______1:TimingMode', 3, '_27X1.TimingMode.Group#', '10300001,20300001,30300001,40300001', 'List', 'Timing Mode', 1, 6, 'TimingModeList', 1),
    ('_27XView_______1:Pickup', 3, '_27X1.Pickup.Group#', '10300002,20300002,30300002,40300002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27XView_______1:InhibitLevel', 3, '_27X1.InhibitLevel.Group#', '10300003,20300003,30300003,40300003', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27XView_______1:TimeDelay', 3, '_27X1.TimeDelay.Group#', '10300004,20300004,30300004,40300004', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27XView_______1:CurveIndex', 3, '_27X1.CurveIndex.Group#', '10300005,20300005,30300005,40300005', 'List', 'Curve', 1, 6, 'VoltageCurveList', 1),
    ('_27XView_______1:UseInstReset', 3, '_27X1.UseInstReset.Group#', '10300006,20300006,30300006,40300006', 'List', 'Instantaneous Reset', 1, 6, 'OnOffList', 1),
    ('_27XView_______1:TMS', 3, '_27X1.TMS.Group#', '10300007,20300007,30300007,40300007', 'Number', 'Time Dial', 1, 6, '', 1),
    ('_27XView_______1:PCurveGroupAConstant', 3, '_27X1.PCurveGroupAConstant.Group#', '10300008,20300008,30300008,40300008', 'Number', 'A', 1, 6, '', 1),
    ('_27XView_______1:PCurveGroupBConstant', 3, '_27X1.PCurveGroupBConstant.Group#', '10300009,20300009,30300009,40300009', 'Number', 'B', 1, 6, '', 1),
    ('_27XView_______1:PCurveGroupCConstant', 3, '_27X1.PCurveGroupCConstant.Group#', '10300010,20300010,30300010,40300010', 'Number', 'C', 1, 6, '', 1),
    ('_27XView_______1:PCurveGroupNConstant', 3, '_27X1.PCurveGroupNConstant.Group#', '10300011,20300011,30300011,40300011', 'Number', 'N', 1, 6, '', 1),
    ('_27XView_______1:PCurveGroupRConstant', 3, '_27X1.PCurveGroupRConstant.Group#', '10300012,20300012,30300012,40300012', 'Number', 'R', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_27X1.Mode.Group0', '0'), ('_27X1.Mode.Group1', '0'), ('_27X1.Mode.Group2', '0'), ('_27X1.Mode.Group3', '0'),
    ('_27X1.TimingMode.Group0', '0'), ('_27X1.TimingMode.Group1', '0'), ('_27X1.TimingMode.Group2', '0'), ('_27X1.TimingMode.Group3', '0'),
    ('_27X1.Pickup.Group0', '100'), ('_27X1.Pickup.Group1', '100'), ('_27X1.Pickup.Group2', '100'), ('_27X1.Pickup.Group3', '100'),
    ('_27X1.InhibitLevel.Group0', '40'), ('_27X1.InhibitLevel.Group1', '40'), ('_27X1.InhibitLevel.Group2', '40'), ('_27X1.InhibitLevel.Group3', '40'),
    ('_27X1.TimeDelay.Group0', '50'), ('_27X1.TimeDelay.Group1', '50'), ('_27X1.TimeDelay.Group2', '50'), ('_27X1.TimeDelay.Group3', '50'),
    ('_27X1.CurveIndex.Group0', '0'), ('_27X1.CurveIndex.Group1', '0'), ('_27X1.CurveIndex.Group2', '0'), ('_27X1.CurveIndex.Group3', '0'),
    ('_27X1.UseInstReset.Group0', '0'), ('_27X1.UseInstReset.Group1', '0'), ('_27X1.UseInstReset.Group2', '0'), ('_27X1.UseInstReset.Group3', '0'),
    ('_27X1.TMS.Group0', '1'), ('_27X1.TMS.Group1', '1'), ('_27X1.TMS.Group2', '1'), ('_27X1.TMS.Group3', '1'),
    ('_27X1.PCurveGroupAConstant.Group0', '1'), ('_27X1.PCurveGroupAConstant.Group1', '1'), ('_27X1.PCurveGroupAConstant.Group2', '1'), ('_27X1.PCurveGroupAConstant.Group3', '1'),
    ('_27X1.PCurveGroupBConstant.Group0', '0'), ('_27X1.PCurveGroupBConstant.Group1', '0'), ('_27X1.PCurveGroupBConstant.Group2', '0'), ('_27X1.PCurveGroupBConstant.Group3', '0'),
    ('_27X1.PCurveGroupCConstant.Group0', '1'), ('_27X1.PCurveGroupCConstant.Group1', '1'), ('_27X1.PCurveGroupCConstant.Group2', '1'), ('_27X1.PCurveGroupCConstant.Group3', '1'),
    ('_27X1.PCurveGroupNConstant.Group0', '1'), ('_27X1.PCurveGroupNConstant.Group1', '1'), ('_27X1.PCurveGroupNConstant.Group2', '1'), ('_27X1.PCurveGroupNConstant.Group3', '1'),
    ('_27X1.PCurveGroupRConstant.Group0', '0'), ('_27X1.PCurveGroupRConstant.Group1', '0'), ('_27X1.PCurveGroupRConstant.Group2', '0'), ('_27X1.PCurveGroupRConstant.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.13', 'Auxiliary Undervoltage (27X-1)', '_27XView', '1', '_27XController', 1);
-- 27X-2 to 27X-4 on their screens, as 27X-1 (their modes and pickups the summaries' rows above, the other settings' keys
-- likewise 100 x (n - 1) after 27X-1's).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, '_27X' || n || substr(SettingName, 6),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE '_27XView_______1:%';
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_27X' || n || substr(SettingName, 6), Data FROM e CROSS JOIN DefaultSettings
        WHERE SettingName LIKE '_27X1.%' AND SettingName NOT LIKE '_27X1.Mode.%' AND SettingName NOT LIKE '_27X1.Pickup.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.71', 'Auxiliary Undervoltage (27X-2)', '_27XView', '2', '_27XController', 1),
    ('2.72', 'Auxiliary Undervoltage (27X-3)', '_27XView', '3', '_27XController', 1),
    ('2.73', 'Auxiliary Undervoltage (27X-4)', '_27XView', '4', '_27XController', 1);
-- 27X-1 to 27X-4 as the summaries name them (X1-X4): their modes and pickups, 27X-1's the screen's, element n's keys
-- 100 x (n - 1) after 27X-1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27XView_______X1:Mode', 3, '_27X1.Mode.Group#', '10300000,20300000,30300000,40300000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X1:Pickup', 3, '_27X1.Pickup.Group#', '10300002,20300002,30300002,40300002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X2:Mode', 3, '_27X2.Mode.Group#', '10300100,20300100,30300100,40300100', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X2:Pickup', 3, '_27X2.Pickup.Group#', '10300102,20300102,30300102,40300102', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X3:Mode', 3, '_27X3.Mode.Group#', '10300200,20300200,30300200,40300200', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X3:Pickup', 3, '_27X3.Pickup.Group#', '10300202,20300202,30300202,40300202', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X4:Mode', 3, '_27X4.Mode.Group#', '10300300,20300300,30300300,40300300', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X4:Pickup', 3, '_27X4.Pickup.Group#', '10300302,20300302,30300302,40300302', 'Voltage', 'Pickup', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_27X2.Mode.Group0', '0'), ('_27X2.Mode.Group1', '0'), ('_27X2.Mode.Group2', '0'), ('_27X2.Mode.Group3', '0'),
    ('_27X2.Pickup.Group0', '100'), ('_27X2.Pickup.Group1', '100'), ('_27X2.Pickup.Group2', '100'), ('_27X2.Pickup.Group3', '100'),
    ('_27X3.Mode.Group0', '0'), ('_27X3.Mode.Group1', '0'), ('_27X3.Mode.Group2', '0'), ('_27X3.Mode.Group3', '0'),
    ('_27X3.Pickup.Group0', '100'), ('_27X3.Pickup.Group1', '100'), ('_27X3.Pickup.Group2', '100'), ('_27X3.Pickup.Group3', '100'),
    ('_27X4.Mode.Group0', '0'), ('_27X4.Mode.Group1', '0'), ('_27X4.Mode.Group2', '0'), ('_27X4.Mode.Group3', '0'),
    ('_27X4.Pickup.Group0', '100'), ('_27X4.Pickup.Group1', '100'), ('_27X4.Pickup.Group2', '100'), ('_27X4.Pickup.Group3', '100');

-- Time overcurrent 51 (BaslerIXSATROBE111 _51Controller on BaslerIXSATROScreenLibrary's: as the 50 screen, with its direction shut in the motor application; group settings, key G + 0800xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_51CurveList', 0, '0', 'S1'),
    ('_51CurveList', 1, '1', 'S2'),
    ('_51CurveList', 2, '2', 'L1'),
    ('_51CurveList', 3, '3', 'L2'),
    ('_51CurveList', 4, '4', 'D'),
    ('_51CurveList', 5, '5', 'M'),
    ('_51CurveList', 6, '6', 'I1'),
    ('_51CurveList', 7, '7', 'I2'),
    ('_51CurveList', 8, '8', 'V1'),
    ('_51CurveList', 9, '9', 'V2'),
    ('_51CurveList', 10, '10', 'E1'),
    ('_51CurveList', 11, '11', 'E2'),
    ('_51CurveList', 12, '12', 'A'),
    ('_51CurveList', 13, '13', 'B'),
    ('_51CurveList', 14, '14', 'C'),
    ('_51CurveList', 15, '15', 'G'),
    ('_51CurveList', 16, '16', 'F');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_51View', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_51View', 'GroupBox', 'GroupBox', 0, '51 Element', -1, 'M', ''),
    ('_51View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_51View', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_51View', 'GroupBox.Curve', 'ComboBox', 3, 'Curve', -1, 'M', ''),
    ('_51View', 'GroupBox.TimeDial', 'NumericTextBox', 4, 'Time Dial', -1, 'M', ''),
    ('_51View', 'GroupBox.Source', 'ComboBox', 5, 'Source', -1, 'M', ''),
    ('_51View', 'GroupBox.DirectionalControl', 'ComboBox', 6, 'Direction', -1, 'M', ''),
    ('_51View', 'GroupBox.DirectionalSource', 'ComboBox', 7, 'Direction Source', -1, 'M', ''),
    ('_51View', '_27RGroup', 'GroupBox', 8, 'Voltage Restraint', -1, 'M', ''),
    ('_51View', '_27RGroup._27RGroup_27RThreshold', 'NumericTextBox', 9, '27R Threshold', -1, 'M', ''),
    ('_51View', 'ZedGraph', 'ZedGraph', 10, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_51View________1:Mode', 3, '_511.Mode.Group#', '10800000,20800000,30800000,40800000', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________1:Pickup', 3, '_511.Pickup.Group#', '10800001,20800001,30800001,40800001', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________1:Curve', 3, '_511.Curve.Group#', '10800002,20800002,30800002,40800002', 'List', 'Curve', 1, 6, '_51CurveList', 1),
    ('_51View________1:TimeDial', 3, '_511.TimeDial.Group#', '10800003,20800003,30800003,40800003', 'Number', 'Time Dial', 1, 6, '', 1),
    ('_51View________1:Source', 3, '_511.Source.Group#', '10800004,20800004,30800004,40800004', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_51View________1:DirectionalControl', 3, '_511.DirectionalControl.Group#', '10800005,20800005,30800005,40800005', 'List', 'Direction', 1, 6, 'DirectionList', 1),
    ('_51View________1:DirectionalSource', 3, '_511.DirectionalSource.Group#', '10800006,20800006,30800006,40800006', 'List', 'Direction Source', 1, 6, '_67SourceList', 1),
    ('_51View________1:_27RGroup_27RThreshold', 3, '_511._27RGroup_27RThreshold.Group#', '10800007,20800007,30800007,40800007', 'Voltage', '27R Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_511.Mode.Group0', '0'), ('_511.Mode.Group1', '0'), ('_511.Mode.Group2', '0'), ('_511.Mode.Group3', '0'),
    ('_511.Pickup.Group0', '1'), ('_511.Pickup.Group1', '1'), ('_511.Pickup.Group2', '1'), ('_511.Pickup.Group3', '1'),
    ('_511.Curve.Group0', '0'), ('_511.Curve.Group1', '0'), ('_511.Curve.Group2', '0'), ('_511.Curve.Group3', '0'),
    ('_511.TimeDial.Group0', '1'), ('_511.TimeDial.Group1', '1'), ('_511.TimeDial.Group2', '1'), ('_511.TimeDial.Group3', '1'),
    ('_511.Source.Group0', '0'), ('_511.Source.Group1', '0'), ('_511.Source.Group2', '0'), ('_511.Source.Group3', '0'),
    ('_511.DirectionalControl.Group0', '2'), ('_511.DirectionalControl.Group1', '2'), ('_511.DirectionalControl.Group2', '2'), ('_511.DirectionalControl.Group3', '2'),
    ('_511.DirectionalSource.Group0', '0'), ('_511.DirectionalSource.Group1', '0'), ('_511.DirectionalSource.Group2', '0'), ('_511.DirectionalSource.Group3', '0'),
    ('_511._27RGroup_27RThreshold.Group0', '60'), ('_511._27RGroup_27RThreshold.Group1', '60'), ('_511._27RGroup_27RThreshold.Group2', '60'), ('_511._27RGroup_27RThreshold.Group3', '60');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.14', 'Time Overcurrent (51-1)', '_51View', '1', '_51Controller', 1);
-- 51-2 to 51-9, as 51-1 (the summaries read each element's mode and pickup; element n's keys 100 x (n - 1) after 51-1's,
-- as the voltage restraint modes' keys below).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 9)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, '_51' || n || substr(SettingName, 5),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE '_51View________1:%';
WITH RECURSIVE e(n) AS (SELECT 2 UNION ALL SELECT n + 1 FROM e WHERE n < 9)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_51' || n || substr(SettingName, 5), Data FROM e CROSS JOIN DefaultSettings WHERE SettingName LIKE '_511.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.51', 'Time Overcurrent (51-2)', '_51View', '2', '_51Controller', 1),
    ('2.52', 'Time Overcurrent (51-3)', '_51View', '3', '_51Controller', 1),
    ('2.53', 'Time Overcurrent (51-4)', '_51View', '4', '_51Controller', 1),
    ('2.54', 'Time Overcurrent (51-5)', '_51View', '5', '_51Controller', 1),
    ('2.55', 'Time Overcurrent (51-6)', '_51View', '6', '_51Controller', 1),
    ('2.56', 'Time Overcurrent (51-7)', '_51View', '7', '_51Controller', 1),
    ('2.57', 'Time Overcurrent (51-8)', '_51View', '8', '_51Controller', 1),
    ('2.58', 'Time Overcurrent (51-9)', '_51View', '9', '_51Controller', 1);
-- Phase overvoltage 59 (BaslerIXSATROBE111 _59Controller on BaslerIXSATROScreenLibrary's 27 screen: the 27X screen's timing, programmable curve and graph, an over curve; group settings, key G + 0450xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_59ModeList', 0, '0', 'Disabled'),
    ('_59ModeList', 1, '1', '1 of 3'),
    ('_59ModeList', 2, '2', '2 of 3'),
    ('_59ModeList', 3, '3', '3 of 3');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59View', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_59View', 'GroupBox', 'GroupBox', 0, '59 Element', -1, 'M', ''),
    ('_59View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_59View', 'GroupBox.TimingMode', 'ComboBox', 2, 'Timing Mode', -1, 'M', ''),
    ('_59View', 'GroupBox.Pickup', 'NumericTextBox', 3, 'Pickup', -1, 'M', ''),
    ('_59View', 'GroupBox.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M', ''),
    ('_59View', 'GroupBox.TimeDelay', 'NumericTextBox', 5, 'Time Delay', -1, 'M', ''),
    ('_59View', 'GroupBox.CurveIndex', 'ComboBox', 6, 'Curve', -1, 'M', ''),
    ('_59View', 'GroupBox.UseInstReset', 'ComboBox', 7, 'Instantaneous Reset', -1, 'M', ''),
    ('_59View', 'GroupBox.TMS', 'NumericTextBox', 8, 'Time Dial', -1, 'M', ''),
    ('_59View', 'PCurveGroup', 'GroupBox', 9, 'Programmable Curve', -1, 'M', ''),
    ('_59View', 'PCurveGroup.PCurveGroupAConstant', 'NumericTextBox', 10, 'A', -1, 'M', ''),
    ('_59View', 'PCurveGroup.PCurveGroupBConstant', 'NumericTextBox', 11, 'B', -1, 'M', ''),
    ('_59View', 'PCurveGroup.PCurveGroupCConstant', 'NumericTextBox', 12, 'C', -1, 'M', ''),
    ('_59View', 'PCurveGroup.PCurveGroupNConstant', 'NumericTextBox', 13, 'N', -1, 'M', ''),
    ('_59View', 'PCurveGroup.PCurveGroupRConstant', 'NumericTextBox', 14, 'R', -1, 'M', ''),
    ('_59View', 'Display', 'GroupBox', 15, 'Curve Display', -1, 'M', ''),
    ('_59View', 'Display.DisplayPickup', 'RadioControl', 16, 'Pickup', -1, 'M', 'Checked=True'),
    ('_59View', 'Display.DisplayReset', 'RadioControl', 17, 'Reset', -1, 'M', ''),
    ('_59View', 'ZedGraph', 'ZedGraph', 18, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________1:Mode', 3, '_591.Mode.Group#', '10450000,20450000,30450000,40450000', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_59View________1:TimingMode', 3, '_591.TimingMode.Group#', '10450001,20450001,30450001,40450001', 'List', 'Timing Mode', 1, 6, 'TimingModeList', 1),
    ('_59View________1:Pickup', 3, '_591.Pickup.Group#', '10450002,20450002,30450002,40450002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________1:InhibitLevel', 3, '_591.InhibitLevel.Group#', '10450003,20450003,30450003,40450003', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_59View________1:TimeDelay', 3, '_591.TimeDelay.Group#', '10450004,20450004,30450004,40450004', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59View________1:CurveIndex', 3, '_591.CurveIndex.Group#', '10450005,20450005,30450005,40450005', 'List', 'Curve', 1, 6, 'VoltageCurveList', 1),
    ('_59View________1:UseInstReset', 3, '_591.UseInstReset.Group#', '10450006,20450006,30450006,40450006', 'List', 'Instantaneous Reset', 1, 6, 'OnOffList', 1),
    ('_59View________1:TMS', 3, '_591.TMS.Group#', '10450007,20450007,30450007,40450007', 'Number', 'Time Dial', 1, 6, '', 1),
    ('_59View________1:PCurveGroupAConstant', 3, '_591.PCurveGroupAConstant.Group#', '10450008,20450008,30450008,40450008', 'Number', 'A', 1, 6, '', 1),
    ('_59View________1:PCurveGroupBConstant', 3, '_591.PCurveGroupBConstant.Group#', '10450009,20450009,30450009,40450009', 'Number', 'B', 1, 6, '', 1),
    ('_59View________1:PCurveGroupCConstant', 3, '_591.PCurveGroupCConstant.Group#', '10450010,20450010,30450010,40450010', 'Number', 'C', 1, 6, '', 1),
    ('_59View________1:PCurveGroupNConstant', 3, '_591.PCurveGroupNConstant.Group#', '10450011,20450011,30450011,40450011', 'Number', 'N', 1, 6, '', 1),
    ('_59View________1:PCurveGroupRConstant', 3, '_591.PCurveGroupRConstant.Group#', '10450012,20450012,30450012,40450012', 'Number', 'R', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_591.Mode.Group0', '0'), ('_591.Mode.Group1', '0'), ('_591.Mode.Group2', '0'), ('_591.Mode.Group3', '0'),
    ('_591.TimingMode.Group0', '0'), ('_591.TimingMode.Group1', '0'), ('_591.TimingMode.Group2', '0'), ('_591.TimingMode.Group3', '0'),
    ('_591.Pickup.Group0', '100'), ('_591.Pickup.Group1', '100'), ('_591.Pickup.Group2', '100'), ('_591.Pickup.Group3', '100'),
    ('_591.InhibitLevel.Group0', '40'), ('_591.InhibitLevel.Group1', '40'), ('_591.InhibitLevel.Group2', '40'), ('_591.InhibitLevel.Group3', '40'),
    ('_591.TimeDelay.Group0', '50'), ('_591.TimeDelay.Group1', '50'), ('_591.TimeDelay.Group2', '50'), ('_591.TimeDelay.Group3', '50'),
    ('_591.CurveIndex.Group0', '0'), ('_591.CurveIndex.Group1', '0'), ('_591.CurveIndex.Group2', '0'), ('_591.CurveIndex.Group3', '0'),
    ('_591.UseInstReset.Group0', '0'), ('_591.UseInstReset.Group1', '0'), ('_591.UseInstReset.Group2', '0'), ('_591.UseInstReset.Group3', '0'),
    ('_591.TMS.Group0', '1'), ('_591.TMS.Group1', '1'), ('_591.TMS.Group2', '1'), ('_591.TMS.Group3', '1'),
    ('_591.PCurveGroupAConstant.Group0', '1'), ('_591.PCurveGroupAConstant.Group1', '1'), ('_591.PCurveGroupAConstant.Group2', '1'), ('_591.PCurveGroupAConstant.Group3', '1'),
    ('_591.PCurveGroupBConstant.Group0', '0'), ('_591.PCurveGroupBConstant.Group1', '0'), ('_591.PCurveGroupBConstant.Group2', '0'), ('_591.PCurveGroupBConstant.Group3', '0'),
    ('_591.PCurveGroupCConstant.Group0', '1'), ('_591.PCurveGroupCConstant.Group1', '1'), ('_591.PCurveGroupCConstant.Group2', '1'), ('_591.PCurveGroupCConstant.Group3', '1'),
    ('_591.PCurveGroupNConstant.Group0', '1'), ('_591.PCurveGroupNConstant.Group1', '1'), ('_591.PCurveGroupNConstant.Group2', '1'), ('_591.PCurveGroupNConstant.Group3', '1'),
    ('_591.PCurveGroupRConstant.Group0', '0'), ('_591.PCurveGroupRConstant.Group1', '0'), ('_591.PCurveGroupRConstant.Group2', '0'), ('_591.PCurveGroupRConstant.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.15', 'Overvoltage (59-1)', '_59View', '1', '_59Controller', 1);
-- 59-2 to 59-4 on their screens, as 59-1 (their modes and pickups the summaries' rows above, the other settings' keys
-- likewise 100 x (n - 1) after 59-1's).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, '_59' || n || substr(SettingName, 5),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE '_59View________1:%';
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_59' || n || substr(SettingName, 5), Data FROM e CROSS JOIN DefaultSettings
        WHERE SettingName LIKE '_591.%' AND SettingName NOT LIKE '_591.Mode.%' AND SettingName NOT LIKE '_591.Pickup.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.74', 'Overvoltage (59-2)', '_59View', '2', '_59Controller', 1),
    ('2.75', 'Overvoltage (59-3)', '_59View', '3', '_59Controller', 1),
    ('2.76', 'Overvoltage (59-4)', '_59View', '4', '_59Controller', 1);
-- 27P-1 to 27P-5 (the summaries read their modes and pickups; no screen of the tree shows them): the free block
-- G + 1000xxx, element n's keys 100 x (n - 1) after 27P-1's; their modes 1 of 3 to 3 of 3 as the 59's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________P1:Mode', 3, '_27P1.Mode.Group#', '11000000,21000000,31000000,41000000', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_27View________P1:Pickup', 3, '_27P1.Pickup.Group#', '11000002,21000002,31000002,41000002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27View________P2:Mode', 3, '_27P2.Mode.Group#', '11000100,21000100,31000100,41000100', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_27View________P2:Pickup', 3, '_27P2.Pickup.Group#', '11000102,21000102,31000102,41000102', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27View________P3:Mode', 3, '_27P3.Mode.Group#', '11000200,21000200,31000200,41000200', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_27View________P3:Pickup', 3, '_27P3.Pickup.Group#', '11000202,21000202,31000202,41000202', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27View________P4:Mode', 3, '_27P4.Mode.Group#', '11000300,21000300,31000300,41000300', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_27View________P4:Pickup', 3, '_27P4.Pickup.Group#', '11000302,21000302,31000302,41000302', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_27View________P5:Mode', 3, '_27P5.Mode.Group#', '11000400,21000400,31000400,41000400', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_27View________P5:Pickup', 3, '_27P5.Pickup.Group#', '11000402,21000402,31000402,41000402', 'Voltage', 'Pickup', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_27P1.Mode.Group0', '0'), ('_27P1.Mode.Group1', '0'), ('_27P1.Mode.Group2', '0'), ('_27P1.Mode.Group3', '0'),
    ('_27P1.Pickup.Group0', '100'), ('_27P1.Pickup.Group1', '100'), ('_27P1.Pickup.Group2', '100'), ('_27P1.Pickup.Group3', '100'),
    ('_27P2.Mode.Group0', '0'), ('_27P2.Mode.Group1', '0'), ('_27P2.Mode.Group2', '0'), ('_27P2.Mode.Group3', '0'),
    ('_27P2.Pickup.Group0', '100'), ('_27P2.Pickup.Group1', '100'), ('_27P2.Pickup.Group2', '100'), ('_27P2.Pickup.Group3', '100'),
    ('_27P3.Mode.Group0', '0'), ('_27P3.Mode.Group1', '0'), ('_27P3.Mode.Group2', '0'), ('_27P3.Mode.Group3', '0'),
    ('_27P3.Pickup.Group0', '100'), ('_27P3.Pickup.Group1', '100'), ('_27P3.Pickup.Group2', '100'), ('_27P3.Pickup.Group3', '100'),
    ('_27P4.Mode.Group0', '0'), ('_27P4.Mode.Group1', '0'), ('_27P4.Mode.Group2', '0'), ('_27P4.Mode.Group3', '0'),
    ('_27P4.Pickup.Group0', '100'), ('_27P4.Pickup.Group1', '100'), ('_27P4.Pickup.Group2', '100'), ('_27P4.Pickup.Group3', '100'),
    ('_27P5.Mode.Group0', '0'), ('_27P5.Mode.Group1', '0'), ('_27P5.Mode.Group2', '0'), ('_27P5.Mode.Group3', '0'),
    ('_27P5.Pickup.Group0', '100'), ('_27P5.Pickup.Group1', '100'), ('_27P5.Pickup.Group2', '100'), ('_27P5.Pickup.Group3', '100');
-- 59P-1 to 59P-4 as the summaries name them (P1-P4): their modes and pickups, 59-1's the screen's, element n's keys
-- 100 x (n - 1) after 59-1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________P1:Mode', 3, '_591.Mode.Group#', '10450000,20450000,30450000,40450000', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_59View________P1:Pickup', 3, '_591.Pickup.Group#', '10450002,20450002,30450002,40450002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________P2:Mode', 3, '_592.Mode.Group#', '10450100,20450100,30450100,40450100', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_59View________P2:Pickup', 3, '_592.Pickup.Group#', '10450102,20450102,30450102,40450102', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________P3:Mode', 3, '_593.Mode.Group#', '10450200,20450200,30450200,40450200', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_59View________P3:Pickup', 3, '_593.Pickup.Group#', '10450202,20450202,30450202,40450202', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________P4:Mode', 3, '_594.Mode.Group#', '10450300,20450300,30450300,40450300', 'List', 'Mode', 1, 6, '_59ModeList', 1),
    ('_59View________P4:Pickup', 3, '_594.Pickup.Group#', '10450302,20450302,30450302,40450302', 'Voltage', 'Pickup', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_592.Mode.Group0', '0'), ('_592.Mode.Group1', '0'), ('_592.Mode.Group2', '0'), ('_592.Mode.Group3', '0'),
    ('_592.Pickup.Group0', '100'), ('_592.Pickup.Group1', '100'), ('_592.Pickup.Group2', '100'), ('_592.Pickup.Group3', '100'),
    ('_593.Mode.Group0', '0'), ('_593.Mode.Group1', '0'), ('_593.Mode.Group2', '0'), ('_593.Mode.Group3', '0'),
    ('_593.Pickup.Group0', '100'), ('_593.Pickup.Group1', '100'), ('_593.Pickup.Group2', '100'), ('_593.Pickup.Group3', '100'),
    ('_594.Mode.Group0', '0'), ('_594.Mode.Group1', '0'), ('_594.Mode.Group2', '0'), ('_594.Mode.Group3', '0'),
    ('_594.Pickup.Group0', '100'), ('_594.Pickup.Group1', '100'), ('_594.Pickup.Group2', '100'), ('_594.Pickup.Group3', '100');
-- Auxiliary overvoltage 59X (BaslerIXSATROBE111 _59XController on BaslerIXSATROScreenLibrary's 27X screen; group settings, key G + 0900xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59XView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_59XView', 'GroupBox', 'GroupBox', 0, '59X Element', -1, 'M', ''),
    ('_59XView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_59XView', 'GroupBox.TimingMode', 'ComboBox', 2, 'Timing Mode', -1, 'M', ''),
    ('_59XView', 'GroupBox.Pickup', 'NumericTextBox', 3, 'Pickup', -1, 'M', ''),
    ('_59XView', 'GroupBox.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M', ''),
    ('_59XView', 'GroupBox.TimeDelay', 'NumericTextBox', 5, 'Time Delay', -1, 'M', ''),
    ('_59XView', 'GroupBox.CurveIndex', 'ComboBox', 6, 'Curve', -1, 'M', ''),
    ('_59XView', 'GroupBox.UseInstReset', 'ComboBox', 7, 'Instantaneous Reset', -1, 'M', ''),
    ('_59XView', 'GroupBox.TMS', 'NumericTextBox', 8, 'Time Dial', -1, 'M', ''),
    ('_59XView', 'PCurveGroup', 'GroupBox', 9, 'Programmable Curve', -1, 'M', ''),
    ('_59XView', 'PCurveGroup.PCurveGroupAConstant', 'NumericTextBox', 10, 'A', -1, 'M', ''),
    ('_59XView', 'PCurveGroup.PCurveGroupBConstant', 'NumericTextBox', 11, 'B', -1, 'M', ''),
    ('_59XView', 'PCurveGroup.PCurveGroupCConstant', 'NumericTextBox', 12, 'C', -1, 'M', ''),
    ('_59XView', 'PCurveGroup.PCurveGroupNConstant', 'NumericTextBox', 13, 'N', -1, 'M', ''),
    ('_59XView', 'PCurveGroup.PCurveGroupRConstant', 'NumericTextBox', 14, 'R', -1, 'M', ''),
    ('_59XView', 'Display', 'GroupBox', 15, 'Curve Display', -1, 'M', ''),
    ('_59XView', 'Display.DisplayPickup', 'RadioControl', 16, 'Pickup', -1, 'M', 'Checked=True'),
    ('_59XView', 'Display.DisplayReset', 'RadioControl', 17, 'Reset', -1, 'M', ''),
    ('_59XView', 'ZedGraph', 'ZedGraph', 18, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59XView_______1:Mode', 3, '_59X1.Mode.Group#', '10900000,20900000,30900000,40900000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59XView_______1:TimingMode', 3, '_59X1.TimingMode.Group#', '10900001,20900001,30900001,40900001', 'List', 'Timing Mode', 1, 6, 'TimingModeList', 1),
    ('_59XView_______1:Pickup', 3, '_59X1.Pickup.Group#', '10900002,20900002,30900002,40900002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59XView_______1:InhibitLevel', 3, '_59X1.InhibitLevel.Group#', '10900003,20900003,30900003,40900003', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_59XView_______1:TimeDelay', 3, '_59X1.TimeDelay.Group#', '10900004,20900004,30900004,40900004', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59XView_______1:CurveIndex', 3, '_59X1.CurveIndex.Group#', '10900005,20900005,30900005,40900005', 'List', 'Curve', 1, 6, 'VoltageCurveList', 1),
    ('_59XView_______1:UseInstReset', 3, '_59X1.UseInstReset.Group#', '10900006,20900006,30900006,40900006', 'List', 'Instantaneous Reset', 1, 6, 'OnOffList', 1),
    ('_59XView_______1:TMS', 3, '_59X1.TMS.Group#', '10900007,20900007,30900007,40900007', 'Number', 'Time Dial', 1, 6, '', 1),
    ('_59XView_______1:PCurveGroupAConstant', 3, '_59X1.PCurveGroupAConstant.Group#', '10900008,20900008,30900008,40900008', 'Number', 'A', 1, 6, '', 1),
    ('_59XView_______1:PCurveGroupBConstant', 3, '_59X1.PCurveGroupBConstant.Group#', '10900009,20900009,30900009,40900009', 'Number', 'B', 1, 6, '', 1),
    ('_59XView_______1:PCurveGroupCConstant', 3, '_59X1.PCurveGroupCConstant.Group#', '10900010,20900010,30900010,40900010', 'Number', 'C', 1, 6, '', 1),
    ('_59XView_______1:PCurveGroupNConstant', 3, '_59X1.PCurveGroupNConstant.Group#', '10900011,20900011,30900011,40900011', 'Number', 'N', 1, 6, '', 1),
    ('_59XView_______1:PCurveGroupRConstant', 3, '_59X1.PCurveGroupRConstant.Group#', '10900012,20900012,30900012,40900012', 'Number', 'R', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_59X1.Mode.Group0', '0'), ('_59X1.Mode.Group1', '0'), ('_59X1.Mode.Group2', '0'), ('_59X1.Mode.Group3', '0'),
    ('_59X1.TimingMode.Group0', '0'), ('_59X1.TimingMode.Group1', '0'), ('_59X1.TimingMode.Group2', '0'), ('_59X1.TimingMode.Group3', '0'),
    ('_59X1.Pickup.Group0', '100'), ('_59X1.Pickup.Group1', '100'), ('_59X1.Pickup.Group2', '100'), ('_59X1.Pickup.Group3', '100'),
    ('_59X1.InhibitLevel.Group0', '40'), ('_59X1.InhibitLevel.Group1', '40'), ('_59X1.InhibitLevel.Group2', '40'), ('_59X1.InhibitLevel.Group3', '40'),
    ('_59X1.TimeDelay.Group0', '50'), ('_59X1.TimeDelay.Group1', '50'), ('_59X1.TimeDelay.Group2', '50'), ('_59X1.TimeDelay.Group3', '50'),
    ('_59X1.CurveIndex.Group0', '0'), ('_59X1.CurveIndex.Group1', '0'), ('_59X1.CurveIndex.Group2', '0'), ('_59X1.CurveIndex.Group3', '0'),
    ('_59X1.UseInstReset.Group0', '0'), ('_59X1.UseInstReset.Group1', '0'), ('_59X1.UseInstReset.Group2', '0'), ('_59X1.UseInstReset.Group3', '0'),
    ('_59X1.TMS.Group0', '1'), ('_59X1.TMS.Group1', '1'), ('_59X1.TMS.Group2', '1'), ('_59X1.TMS.Group3', '1'),
    ('_59X1.PCurveGroupAConstant.Group0', '1'), ('_59X1.PCurveGroupAConstant.Group1', '1'), ('_59X1.PCurveGroupAConstant.Group2', '1'), ('_59X1.PCurveGroupAConstant.Group3', '1'),
    ('_59X1.PCurveGroupBConstant.Group0', '0'), ('_59X1.PCurveGroupBConstant.Group1', '0'), ('_59X1.PCurveGroupBConstant.Group2', '0'), ('_59X1.PCurveGroupBConstant.Group3', '0'),
    ('_59X1.PCurveGroupCConstant.Group0', '1'), ('_59X1.PCurveGroupCConstant.Group1', '1'), ('_59X1.PCurveGroupCConstant.Group2', '1'), ('_59X1.PCurveGroupCConstant.Group3', '1'),
    ('_59X1.PCurveGroupNConstant.Group0', '1'), ('_59X1.PCurveGroupNConstant.Group1', '1'), ('_59X1.PCurveGroupNConstant.Group2', '1'), ('_59X1.PCurveGroupNConstant.Group3', '1'),
    ('_59X1.PCurveGroupRConstant.Group0', '0'), ('_59X1.PCurveGroupRConstant.Group1', '0'), ('_59X1.PCurveGroupRConstant.Group2', '0'), ('_59X1.PCurveGroupRConstant.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.16', 'Auxiliary Overvoltage (59X-1)', '_59XView', '1', '_59XController', 1);
-- 59X-2 to 59X-4 on their screens, as 59X-1 (their modes and pickups the summaries' rows above, the other settings' keys
-- likewise 100 x (n - 1) after 59X-1's).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, '_59X' || n || substr(SettingName, 6),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE '_59XView_______1:%';
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 4)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_59X' || n || substr(SettingName, 6), Data FROM e CROSS JOIN DefaultSettings
        WHERE SettingName LIKE '_59X1.%' AND SettingName NOT LIKE '_59X1.Mode.%' AND SettingName NOT LIKE '_59X1.Pickup.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.77', 'Auxiliary Overvoltage (59X-2)', '_59XView', '2', '_59XController', 1),
    ('2.78', 'Auxiliary Overvoltage (59X-3)', '_59XView', '3', '_59XController', 1),
    ('2.79', 'Auxiliary Overvoltage (59X-4)', '_59XView', '4', '_59XController', 1);
-- 59X-1 to 59X-4 as the summaries name them (the 59 screen's name, X1-X4): their modes and pickups, 59X-1's the
-- 59X screen's, element n's keys 100 x (n - 1) after 59X-1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________X1:Mode', 3, '_59X1.Mode.Group#', '10900000,20900000,30900000,40900000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59View________X1:Pickup', 3, '_59X1.Pickup.Group#', '10900002,20900002,30900002,40900002', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________X2:Mode', 3, '_59X2.Mode.Group#', '10900100,20900100,30900100,40900100', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59View________X2:Pickup', 3, '_59X2.Pickup.Group#', '10900102,20900102,30900102,40900102', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________X3:Mode', 3, '_59X3.Mode.Group#', '10900200,20900200,30900200,40900200', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59View________X3:Pickup', 3, '_59X3.Pickup.Group#', '10900202,20900202,30900202,40900202', 'Voltage', 'Pickup', 1, 6, '', 1),
    ('_59View________X4:Mode', 3, '_59X4.Mode.Group#', '10900300,20900300,30900300,40900300', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59View________X4:Pickup', 3, '_59X4.Pickup.Group#', '10900302,20900302,30900302,40900302', 'Voltage', 'Pickup', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_59X2.Mode.Group0', '0'), ('_59X2.Mode.Group1', '0'), ('_59X2.Mode.Group2', '0'), ('_59X2.Mode.Group3', '0'),
    ('_59X2.Pickup.Group0', '100'), ('_59X2.Pickup.Group1', '100'), ('_59X2.Pickup.Group2', '100'), ('_59X2.Pickup.Group3', '100'),
    ('_59X3.Mode.Group0', '0'), ('_59X3.Mode.Group1', '0'), ('_59X3.Mode.Group2', '0'), ('_59X3.Mode.Group3', '0'),
    ('_59X3.Pickup.Group0', '100'), ('_59X3.Pickup.Group1', '100'), ('_59X3.Pickup.Group2', '100'), ('_59X3.Pickup.Group3', '100'),
    ('_59X4.Mode.Group0', '0'), ('_59X4.Mode.Group1', '0'), ('_59X4.Mode.Group2', '0'), ('_59X4.Mode.Group3', '0'),
    ('_59X4.Pickup.Group0', '100'), ('_59X4.Pickup.Group1', '100'), ('_59X4.Pickup.Group2', '100'), ('_59X4.Pickup.Group3', '100');
-- Frequency 81 (BaslerIXSATROScreenLibrary _81Controller: the element's settings open with its mode; group settings, key G + 1100xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_81ModeList', 0, '0', 'Disabled'),
    ('_81ModeList', 1, '1', 'Over'),
    ('_81ModeList', 2, '2', 'Under'),
    ('_81ModeList', 3, '3', 'df/dt Rate of Change'),
    ('_81ModeList', 4, '4', 'df/dt Positive Rate'),
    ('_81ModeList', 5, '5', 'df/dt Negative Rate');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_81View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_81View', 'GroupBox', 'GroupBox', 0, '81 Element', -1, 'M', ''),
    ('_81View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_81View', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_81View', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', ''),
    ('_81View', 'GroupBox.InhibitVoltage', 'NumericTextBox', 4, 'Inhibit Voltage', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_81View________1:Mode', 3, '_811.Mode.Group#', '11100000,21100000,31100000,41100000', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________1:Pickup', 3, '_811.Pickup.Group#', '11100001,21100001,31100001,41100001', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________1:TimeDelay', 3, '_811.TimeDelay.Group#', '11100002,21100002,31100002,41100002', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________1:InhibitVoltage', 3, '_811.InhibitVoltage.Group#', '11100003,21100003,31100003,41100003', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_811.Mode.Group0', '0'), ('_811.Mode.Group1', '0'), ('_811.Mode.Group2', '0'), ('_811.Mode.Group3', '0'),
    ('_811.Pickup.Group0', '60'), ('_811.Pickup.Group1', '60'), ('_811.Pickup.Group2', '60'), ('_811.Pickup.Group3', '60'),
    ('_811.TimeDelay.Group0', '50'), ('_811.TimeDelay.Group1', '50'), ('_811.TimeDelay.Group2', '50'), ('_811.TimeDelay.Group3', '50'),
    ('_811.InhibitVoltage.Group0', '40'), ('_811.InhibitVoltage.Group1', '40'), ('_811.InhibitVoltage.Group2', '40'), ('_811.InhibitVoltage.Group3', '40');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.17', 'Frequency (81-1)', '_81View', '1', '_81Controller', 1);
-- 81-2 to 81-8, as 81-1 (the summaries read each element's mode and pickup; element n's keys 100 x (n - 1) after 81-1's, as
-- the modes' below).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_81View________2:Mode', 3, '_812.Mode.Group#', '11100100,21100100,31100100,41100100', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________2:Pickup', 3, '_812.Pickup.Group#', '11100101,21100101,31100101,41100101', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________2:TimeDelay', 3, '_812.TimeDelay.Group#', '11100102,21100102,31100102,41100102', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________2:InhibitVoltage', 3, '_812.InhibitVoltage.Group#', '11100103,21100103,31100103,41100103', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________3:Mode', 3, '_813.Mode.Group#', '11100200,21100200,31100200,41100200', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________3:Pickup', 3, '_813.Pickup.Group#', '11100201,21100201,31100201,41100201', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________3:TimeDelay', 3, '_813.TimeDelay.Group#', '11100202,21100202,31100202,41100202', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________3:InhibitVoltage', 3, '_813.InhibitVoltage.Group#', '11100203,21100203,31100203,41100203', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________4:Mode', 3, '_814.Mode.Group#', '11100300,21100300,31100300,41100300', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________4:Pickup', 3, '_814.Pickup.Group#', '11100301,21100301,31100301,41100301', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________4:TimeDelay', 3, '_814.TimeDelay.Group#', '11100302,21100302,31100302,41100302', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________4:InhibitVoltage', 3, '_814.InhibitVoltage.Group#', '11100303,21100303,31100303,41100303', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________5:Mode', 3, '_815.Mode.Group#', '11100400,21100400,31100400,41100400', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________5:Pickup', 3, '_815.Pickup.Group#', '11100401,21100401,31100401,41100401', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________5:TimeDelay', 3, '_815.TimeDelay.Group#', '11100402,21100402,31100402,41100402', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________5:InhibitVoltage', 3, '_815.InhibitVoltage.Group#', '11100403,21100403,31100403,41100403', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________6:Mode', 3, '_816.Mode.Group#', '11100500,21100500,31100500,41100500', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________6:Pickup', 3, '_816.Pickup.Group#', '11100501,21100501,31100501,41100501', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________6:TimeDelay', 3, '_816.TimeDelay.Group#', '11100502,21100502,31100502,41100502', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________6:InhibitVoltage', 3, '_816.InhibitVoltage.Group#', '11100503,21100503,31100503,41100503', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________7:Mode', 3, '_817.Mode.Group#', '11100600,21100600,31100600,41100600', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________7:Pickup', 3, '_817.Pickup.Group#', '11100601,21100601,31100601,41100601', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________7:TimeDelay', 3, '_817.TimeDelay.Group#', '11100602,21100602,31100602,41100602', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________7:InhibitVoltage', 3, '_817.InhibitVoltage.Group#', '11100603,21100603,31100603,41100603', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________8:Mode', 3, '_818.Mode.Group#', '11100700,21100700,31100700,41100700', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________8:Pickup', 3, '_818.Pickup.Group#', '11100701,21100701,31100701,41100701', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________8:TimeDelay', 3, '_818.TimeDelay.Group#', '11100702,21100702,31100702,41100702', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________8:InhibitVoltage', 3, '_818.InhibitVoltage.Group#', '11100703,21100703,31100703,41100703', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_812.Pickup.Group0', '60'), ('_812.Pickup.Group1', '60'), ('_812.Pickup.Group2', '60'), ('_812.Pickup.Group3', '60'),
    ('_812.TimeDelay.Group0', '50'), ('_812.TimeDelay.Group1', '50'), ('_812.TimeDelay.Group2', '50'), ('_812.TimeDelay.Group3', '50'),
    ('_812.InhibitVoltage.Group0', '40'), ('_812.InhibitVoltage.Group1', '40'), ('_812.InhibitVoltage.Group2', '40'), ('_812.InhibitVoltage.Group3', '40'),
    ('_813.Pickup.Group0', '60'), ('_813.Pickup.Group1', '60'), ('_813.Pickup.Group2', '60'), ('_813.Pickup.Group3', '60'),
    ('_813.TimeDelay.Group0', '50'), ('_813.TimeDelay.Group1', '50'), ('_813.TimeDelay.Group2', '50'), ('_813.TimeDelay.Group3', '50'),
    ('_813.InhibitVoltage.Group0', '40'), ('_813.InhibitVoltage.Group1', '40'), ('_813.InhibitVoltage.Group2', '40'), ('_813.InhibitVoltage.Group3', '40'),
    ('_814.Pickup.Group0', '60'), ('_814.Pickup.Group1', '60'), ('_814.Pickup.Group2', '60'), ('_814.Pickup.Group3', '60'),
    ('_814.TimeDelay.Group0', '50'), ('_814.TimeDelay.Group1', '50'), ('_814.TimeDelay.Group2', '50'), ('_814.TimeDelay.Group3', '50'),
    ('_814.InhibitVoltage.Group0', '40'), ('_814.InhibitVoltage.Group1', '40'), ('_814.InhibitVoltage.Group2', '40'), ('_814.InhibitVoltage.Group3', '40'),
    ('_815.Pickup.Group0', '60'), ('_815.Pickup.Group1', '60'), ('_815.Pickup.Group2', '60'), ('_815.Pickup.Group3', '60'),
    ('_815.TimeDelay.Group0', '50'), ('_815.TimeDelay.Group1', '50'), ('_815.TimeDelay.Group2', '50'), ('_815.TimeDelay.Group3', '50'),
    ('_815.InhibitVoltage.Group0', '40'), ('_815.InhibitVoltage.Group1', '40'), ('_815.InhibitVoltage.Group2', '40'), ('_815.InhibitVoltage.Group3', '40'),
    ('_816.Pickup.Group0', '60'), ('_816.Pickup.Group1', '60'), ('_816.Pickup.Group2', '60'), ('_816.Pickup.Group3', '60'),
    ('_816.TimeDelay.Group0', '50'), ('_816.TimeDelay.Group1', '50'), ('_816.TimeDelay.Group2', '50'), ('_816.TimeDelay.Group3', '50'),
    ('_816.InhibitVoltage.Group0', '40'), ('_816.InhibitVoltage.Group1', '40'), ('_816.InhibitVoltage.Group2', '40'), ('_816.InhibitVoltage.Group3', '40'),
    ('_817.Pickup.Group0', '60'), ('_817.Pickup.Group1', '60'), ('_817.Pickup.Group2', '60'), ('_817.Pickup.Group3', '60'),
    ('_817.TimeDelay.Group0', '50'), ('_817.TimeDelay.Group1', '50'), ('_817.TimeDelay.Group2', '50'), ('_817.TimeDelay.Group3', '50'),
    ('_817.InhibitVoltage.Group0', '40'), ('_817.InhibitVoltage.Group1', '40'), ('_817.InhibitVoltage.Group2', '40'), ('_817.InhibitVoltage.Group3', '40'),
    ('_818.Pickup.Group0', '60'), ('_818.Pickup.Group1', '60'), ('_818.Pickup.Group2', '60'), ('_818.Pickup.Group3', '60'),
    ('_818.TimeDelay.Group0', '50'), ('_818.TimeDelay.Group1', '50'), ('_818.TimeDelay.Group2', '50'), ('_818.TimeDelay.Group3', '50'),
    ('_818.InhibitVoltage.Group0', '40'), ('_818.InhibitVoltage.Group1', '40'), ('_818.InhibitVoltage.Group2', '40'), ('_818.InhibitVoltage.Group3', '40');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.61', 'Frequency (81-2)', '_81View', '2', '_81Controller', 1),
    ('2.62', 'Frequency (81-3)', '_81View', '3', '_81Controller', 1),
    ('2.63', 'Frequency (81-4)', '_81View', '4', '_81Controller', 1),
    ('2.64', 'Frequency (81-5)', '_81View', '5', '_81Controller', 1),
    ('2.65', 'Frequency (81-6)', '_81View', '6', '_81Controller', 1),
    ('2.66', 'Frequency (81-7)', '_81View', '7', '_81Controller', 1),
    ('2.67', 'Frequency (81-8)', '_81View', '8', '_81Controller', 1);
-- The settings the IEC 61850 check on upload reads and changes (BaslerIXSATROBE111 AppRules.SetupSettingsFor61850, by key over the four
-- groups) that no screen of the tree shows: 32-2 Over/Under, the 51-1 to 51-9 voltage restraint modes and the 81-2 to 81-8 modes.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('VoltageControlList', 0, '0', 'Disabled'), ('VoltageControlList', 1, '1', 'Voltage Control'), ('VoltageControlList', 2, '2', 'Voltage Restraint');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_132.Over_Under.Group', 3, '_132.Over_Under.Group#', '10500105,20500105,30500105,40500105', 'List', '32-2 Over/Under', 1, 6, 'OverUnderList', 1),
    ('_51P.Voltage_Restraint_Mode.Group', 3, '_51P.Voltage_Restraint_Mode.Group#', '10800013,20800013,30800013,40800013', 'List', '51-1 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_151P.Voltage_Restraint_Mode.Group', 3, '_151P.Voltage_Restraint_Mode.Group#', '10800113,20800113,30800113,40800113', 'List', '51-2 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_251P.Voltage_Restraint_Mode.Group', 3, '_251P.Voltage_Restraint_Mode.Group#', '10800213,20800213,30800213,40800213', 'List', '51-3 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_351P.Voltage_Restraint_Mode.Group', 3, '_351P.Voltage_Restraint_Mode.Group#', '10800313,20800313,30800313,40800313', 'List', '51-4 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_451P.Voltage_Restraint_Mode.Group', 3, '_451P.Voltage_Restraint_Mode.Group#', '10800413,20800413,30800413,40800413', 'List', '51-5 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_551P.Voltage_Restraint_Mode.Group', 3, '_551P.Voltage_Restraint_Mode.Group#', '10800513,20800513,30800513,40800513', 'List', '51-6 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_651P.Voltage_Restraint_Mode.Group', 3, '_651P.Voltage_Restraint_Mode.Group#', '10800613,20800613,30800613,40800613', 'List', '51-7 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_751P.Voltage_Restraint_Mode.Group', 3, '_751P.Voltage_Restraint_Mode.Group#', '10800713,20800713,30800713,40800713', 'List', '51-8 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_851P.Voltage_Restraint_Mode.Group', 3, '_851P.Voltage_Restraint_Mode.Group#', '10800813,20800813,30800813,40800813', 'List', '51-9 Voltage Restraint Mode', 1, 6, 'VoltageControlList', 1),
    ('_812.Mode', 3, '_812.Mode.Group#', '11100100,21100100,31100100,41100100', 'List', '81-2 Mode', 1, 6, '_81ModeList', 1),
    ('_813.Mode', 3, '_813.Mode.Group#', '11100200,21100200,31100200,41100200', 'List', '81-3 Mode', 1, 6, '_81ModeList', 1),
    ('_814.Mode', 3, '_814.Mode.Group#', '11100300,21100300,31100300,41100300', 'List', '81-4 Mode', 1, 6, '_81ModeList', 1),
    ('_815.Mode', 3, '_815.Mode.Group#', '11100400,21100400,31100400,41100400', 'List', '81-5 Mode', 1, 6, '_81ModeList', 1),
    ('_816.Mode', 3, '_816.Mode.Group#', '11100500,21100500,31100500,41100500', 'List', '81-6 Mode', 1, 6, '_81ModeList', 1),
    ('_817.Mode', 3, '_817.Mode.Group#', '11100600,21100600,31100600,41100600', 'List', '81-7 Mode', 1, 6, '_81ModeList', 1),
    ('_818.Mode', 3, '_818.Mode.Group#', '11100700,21100700,31100700,41100700', 'List', '81-8 Mode', 1, 6, '_81ModeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_132.Over_Under.Group0', '1'), ('_132.Over_Under.Group1', '1'), ('_132.Over_Under.Group2', '1'), ('_132.Over_Under.Group3', '1'),
    ('_51P.Voltage_Restraint_Mode.Group0', '0'), ('_51P.Voltage_Restraint_Mode.Group1', '0'), ('_51P.Voltage_Restraint_Mode.Group2', '0'), ('_51P.Voltage_Restraint_Mode.Group3', '0'),
    ('_151P.Voltage_Restraint_Mode.Group0', '0'), ('_151P.Voltage_Restraint_Mode.Group1', '0'), ('_151P.Voltage_Restraint_Mode.Group2', '0'), ('_151P.Voltage_Restraint_Mode.Group3', '0'),
    ('_251P.Voltage_Restraint_Mode.Group0', '0'), ('_251P.Voltage_Restraint_Mode.Group1', '0'), ('_251P.Voltage_Restraint_Mode.Group2', '0'), ('_251P.Voltage_Restraint_Mode.Group3', '0'),
    ('_351P.Voltage_Restraint_Mode.Group0', '0'), ('_351P.Voltage_Restraint_Mode.Group1', '0'), ('_351P.Voltage_Restraint_Mode.Group2', '0'), ('_351P.Voltage_Restraint_Mode.Group3', '0'),
    ('_451P.Voltage_Restraint_Mode.Group0', '0'), ('_451P.Voltage_Restraint_Mode.Group1', '0'), ('_451P.Voltage_Restraint_Mode.Group2', '0'), ('_451P.Voltage_Restraint_Mode.Group3', '0'),
    ('_551P.Voltage_Restraint_Mode.Group0', '1'), ('_551P.Voltage_Restraint_Mode.Group1', '1'), ('_551P.Voltage_Restraint_Mode.Group2', '1'), ('_551P.Voltage_Restraint_Mode.Group3', '1'),
    ('_651P.Voltage_Restraint_Mode.Group0', '1'), ('_651P.Voltage_Restraint_Mode.Group1', '1'), ('_651P.Voltage_Restraint_Mode.Group2', '1'), ('_651P.Voltage_Restraint_Mode.Group3', '1'),
    ('_751P.Voltage_Restraint_Mode.Group0', '0'), ('_751P.Voltage_Restraint_Mode.Group1', '0'), ('_751P.Voltage_Restraint_Mode.Group2', '0'), ('_751P.Voltage_Restraint_Mode.Group3', '0'),
    ('_851P.Voltage_Restraint_Mode.Group0', '0'), ('_851P.Voltage_Restraint_Mode.Group1', '0'), ('_851P.Voltage_Restraint_Mode.Group2', '0'), ('_851P.Voltage_Restraint_Mode.Group3', '0'),
    ('_812.Mode.Group0', '0'), ('_812.Mode.Group1', '0'), ('_812.Mode.Group2', '0'), ('_812.Mode.Group3', '0'),
    ('_813.Mode.Group0', '0'), ('_813.Mode.Group1', '0'), ('_813.Mode.Group2', '0'), ('_813.Mode.Group3', '0'),
    ('_814.Mode.Group0', '0'), ('_814.Mode.Group1', '0'), ('_814.Mode.Group2', '0'), ('_814.Mode.Group3', '0'),
    ('_815.Mode.Group0', '0'), ('_815.Mode.Group1', '0'), ('_815.Mode.Group2', '0'), ('_815.Mode.Group3', '0'),
    ('_816.Mode.Group0', '0'), ('_816.Mode.Group1', '0'), ('_816.Mode.Group2', '0'), ('_816.Mode.Group3', '0'),
    ('_817.Mode.Group0', '0'), ('_817.Mode.Group1', '0'), ('_817.Mode.Group2', '0'), ('_817.Mode.Group3', '0'),
    ('_818.Mode.Group0', '0'), ('_818.Mode.Group1', '0'), ('_818.Mode.Group2', '0'), ('_818.Mode.Group3', '0');
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Hertz', 'Hz', 'Hz');
INSERT INTO Strings (Name, English) VALUES ('Hz', 'Hz');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Hertz', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Hertz');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES ('Frequency', 'Frequency', 'Single', '15', '70', '0.01', 'Hertz', 'Hertz');

-- 59/59X and 27/27X table curves (BaslerIXSATROScreenLibrary _51CurveRules with the OverVoltTableCurve / UnderVoltTableCurve headers, read by the
-- voltage screens' graphs): each axis as 40 comma-separated values, as the 51 table curves; five points of a new file's
-- curve inside the domain's axis ranges, the unused points 0.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OverVoltTableCurve1.Pickup.X', 1, 'OverVoltTableCurve1.Pickup.X', '', 'Text', 'OverVoltTableCurve 1 Pickup X', 1, 1, '', 0),
    ('OverVoltTableCurve1.Pickup.Y', 1, 'OverVoltTableCurve1.Pickup.Y', '', 'Text', 'OverVoltTableCurve 1 Pickup Y', 1, 1, '', 0),
    ('OverVoltTableCurve1.Reset.X', 1, 'OverVoltTableCurve1.Reset.X', '', 'Text', 'OverVoltTableCurve 1 Reset X', 1, 1, '', 0),
    ('OverVoltTableCurve1.Reset.Y', 1, 'OverVoltTableCurve1.Reset.Y', '', 'Text', 'OverVoltTableCurve 1 Reset Y', 1, 1, '', 0),
    ('OverVoltTableCurve2.Pickup.X', 1, 'OverVoltTableCurve2.Pickup.X', '', 'Text', 'OverVoltTableCurve 2 Pickup X', 1, 1, '', 0),
    ('OverVoltTableCurve2.Pickup.Y', 1, 'OverVoltTableCurve2.Pickup.Y', '', 'Text', 'OverVoltTableCurve 2 Pickup Y', 1, 1, '', 0),
    ('OverVoltTableCurve2.Reset.X', 1, 'OverVoltTableCurve2.Reset.X', '', 'Text', 'OverVoltTableCurve 2 Reset X', 1, 1, '', 0),
    ('OverVoltTableCurve2.Reset.Y', 1, 'OverVoltTableCurve2.Reset.Y', '', 'Text', 'OverVoltTableCurve 2 Reset Y', 1, 1, '', 0),
    ('OverVoltTableCurve3.Pickup.X', 1, 'OverVoltTableCurve3.Pickup.X', '', 'Text', 'OverVoltTableCurve 3 Pickup X', 1, 1, '', 0),
    ('OverVoltTableCurve3.Pickup.Y', 1, 'OverVoltTableCurve3.Pickup.Y', '', 'Text', 'OverVoltTableCurve 3 Pickup Y', 1, 1, '', 0),
    ('OverVoltTableCurve3.Reset.X', 1, 'OverVoltTableCurve3.Reset.X', '', 'Text', 'OverVoltTableCurve 3 Reset X', 1, 1, '', 0),
    ('OverVoltTableCurve3.Reset.Y', 1, 'OverVoltTableCurve3.Reset.Y', '', 'Text', 'OverVoltTableCurve 3 Reset Y', 1, 1, '', 0),
    ('OverVoltTableCurve4.Pickup.X', 1, 'OverVoltTableCurve4.Pickup.X', '', 'Text', 'OverVoltTableCurve 4 Pickup X', 1, 1, '', 0),
    ('OverVoltTableCurve4.Pickup.Y', 1, 'OverVoltTableCurve4.Pickup.Y', '', 'Text', 'OverVoltTableCurve 4 Pickup Y', 1, 1, '', 0),
    ('OverVoltTableCurve4.Reset.X', 1, 'OverVoltTableCurve4.Reset.X', '', 'Text', 'OverVoltTableCurve 4 Reset X', 1, 1, '', 0),
    ('OverVoltTableCurve4.Reset.Y', 1, 'OverVoltTableCurve4.Reset.Y', '', 'Text', 'OverVoltTableCurve 4 Reset Y', 1, 1, '', 0),
    ('UnderVoltTableCurve1.Pickup.X', 1, 'UnderVoltTableCurve1.Pickup.X', '', 'Text', 'UnderVoltTableCurve 1 Pickup X', 1, 1, '', 0),
    ('UnderVoltTableCurve1.Pickup.Y', 1, 'UnderVoltTableCurve1.Pickup.Y', '', 'Text', 'UnderVoltTableCurve 1 Pickup Y', 1, 1, '', 0),
    ('UnderVoltTableCurve1.Reset.X', 1, 'UnderVoltTableCurve1.Reset.X', '', 'Text', 'UnderVoltTableCurve 1 Reset X', 1, 1, '', 0),
    ('UnderVoltTableCurve1.Reset.Y', 1, 'UnderVoltTableCurve1.Reset.Y', '', 'Text', 'UnderVoltTableCurve 1 Reset Y', 1, 1, '', 0),
    ('UnderVoltTableCurve2.Pickup.X', 1, 'UnderVoltTableCurve2.Pickup.X', '', 'Text', 'UnderVoltTableCurve 2 Pickup X', 1, 1, '', 0),
    ('UnderVoltTableCurve2.Pickup.Y', 1, 'UnderVoltTableCurve2.Pickup.Y', '', 'Text', 'UnderVoltTableCurve 2 Pickup Y', 1, 1, '', 0),
    ('UnderVoltTableCurve2.Reset.X', 1, 'UnderVoltTableCurve2.Reset.X', '', 'Text', 'UnderVoltTableCurve 2 Reset X', 1, 1, '', 0),
    ('UnderVoltTableCurve2.Reset.Y', 1, 'UnderVoltTableCurve2.Reset.Y', '', 'Text', 'UnderVoltTableCurve 2 Reset Y', 1, 1, '', 0),
    ('UnderVoltTableCurve3.Pickup.X', 1, 'UnderVoltTableCurve3.Pickup.X', '', 'Text', 'UnderVoltTableCurve 3 Pickup X', 1, 1, '', 0),
    ('UnderVoltTableCurve3.Pickup.Y', 1, 'UnderVoltTableCurve3.Pickup.Y', '', 'Text', 'UnderVoltTableCurve 3 Pickup Y', 1, 1, '', 0),
    ('UnderVoltTableCurve3.Reset.X', 1, 'UnderVoltTableCurve3.Reset.X', '', 'Text', 'UnderVoltTableCurve 3 Reset X', 1, 1, '', 0),
    ('UnderVoltTableCurve3.Reset.Y', 1, 'UnderVoltTableCurve3.Reset.Y', '', 'Text', 'UnderVoltTableCurve 3 Reset Y', 1, 1, '', 0),
    ('UnderVoltTableCurve4.Pickup.X', 1, 'UnderVoltTableCurve4.Pickup.X', '', 'Text', 'UnderVoltTableCurve 4 Pickup X', 1, 1, '', 0),
    ('UnderVoltTableCurve4.Pickup.Y', 1, 'UnderVoltTableCurve4.Pickup.Y', '', 'Text', 'UnderVoltTableCurve 4 Pickup Y', 1, 1, '', 0),
    ('UnderVoltTableCurve4.Reset.X', 1, 'UnderVoltTableCurve4.Reset.X', '', 'Text', 'UnderVoltTableCurve 4 Reset X', 1, 1, '', 0),
    ('UnderVoltTableCurve4.Reset.Y', 1, 'UnderVoltTableCurve4.Reset.Y', '', 'Text', 'UnderVoltTableCurve 4 Reset Y', 1, 1, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('OverVoltTableCurve1.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve1.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve1.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve1.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve2.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve2.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve2.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve2.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve3.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve3.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve3.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve3.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve4.Pickup.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve4.Pickup.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve4.Reset.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('OverVoltTableCurve4.Reset.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve1.Pickup.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve1.Pickup.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve1.Reset.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve1.Reset.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve2.Pickup.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve2.Pickup.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve2.Reset.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve2.Reset.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve3.Pickup.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve3.Pickup.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve3.Reset.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve3.Reset.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve4.Pickup.X', '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve4.Pickup.Y', '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve4.Reset.X', '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('UnderVoltTableCurve4.Reset.Y', '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0');
-- Their screens (BaslerIXSATROScreenLibrary CustomCurve; suffix "nUVP"/"nUVR" after Auxiliary Undervoltage (27X-4), "nOVP"/"nOVR" after
-- Overvoltage (59-4)), and the keys of their transfers (AppRules: 59 810200-810205, 27 810100-810105; Save Curve sends
-- through them as the 51 tables do). Upload and Download carry them only from CC 15 (AppRules.AccessSettings); the CC 14
-- this database knows leaves them to the settings file.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OverVoltTableCurve.StartInput', 0, 'OverVoltTableCurve.StartInput', '810204', 'Count', 'Overvoltage Start Curve Input', 0, 1, '', 0),
    ('OverVoltTableCurve.StartOutput', 0, 'OverVoltTableCurve.StartOutput', '810205', 'Count', 'Overvoltage Start Curve Output', 0, 1, '', 0),
    ('OverVoltTableCurve.TripMop', 0, 'OverVoltTableCurve.TripMop', '810200', 'CurvePoint', 'Overvoltage Pickup Curve Multiple of Pickup', 1, 6, '', 0),
    ('OverVoltTableCurve.TripTime', 0, 'OverVoltTableCurve.TripTime', '810201', 'CurvePoint', 'Overvoltage Pickup Curve Time', 1, 6, '', 0),
    ('OverVoltTableCurve.ResetMop', 0, 'OverVoltTableCurve.ResetMop', '810202', 'CurvePoint', 'Overvoltage Reset Curve Multiple of Pickup', 1, 6, '', 0),
    ('OverVoltTableCurve.ResetTime', 0, 'OverVoltTableCurve.ResetTime', '810203', 'CurvePoint', 'Overvoltage Reset Curve Time', 1, 6, '', 0),
    ('UnderVoltTableCurve.StartInput', 0, 'UnderVoltTableCurve.StartInput', '810104', 'Count', 'Undervoltage Start Curve Input', 0, 1, '', 0),
    ('UnderVoltTableCurve.StartOutput', 0, 'UnderVoltTableCurve.StartOutput', '810105', 'Count', 'Undervoltage Start Curve Output', 0, 1, '', 0),
    ('UnderVoltTableCurve.TripMop', 0, 'UnderVoltTableCurve.TripMop', '810100', 'CurvePoint', 'Undervoltage Pickup Curve Multiple of Pickup', 1, 6, '', 0),
    ('UnderVoltTableCurve.TripTime', 0, 'UnderVoltTableCurve.TripTime', '810101', 'CurvePoint', 'Undervoltage Pickup Curve Time', 1, 6, '', 0),
    ('UnderVoltTableCurve.ResetMop', 0, 'UnderVoltTableCurve.ResetMop', '810102', 'CurvePoint', 'Undervoltage Reset Curve Multiple of Pickup', 1, 6, '', 0),
    ('UnderVoltTableCurve.ResetTime', 0, 'UnderVoltTableCurve.ResetTime', '810103', 'CurvePoint', 'Undervoltage Reset Curve Time', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('OverVoltTableCurve.TripMop', '0'), ('OverVoltTableCurve.TripTime', '0'),
    ('OverVoltTableCurve.ResetMop', '0'), ('OverVoltTableCurve.ResetTime', '0'), ('UnderVoltTableCurve.TripMop', '0'),
    ('UnderVoltTableCurve.TripTime', '0'), ('UnderVoltTableCurve.ResetMop', '0'), ('UnderVoltTableCurve.ResetTime', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.731', 'Table Curve 1 Pickup (27)', 'CustomCurve', '1UVP', 'CustomUnderVoltageCurveControllerPickup', 0),
    ('2.732', 'Table Curve 1 Reset (27)', 'CustomCurve', '1UVR', 'CustomUnderVoltageCurveControllerReset', 0),
    ('2.733', 'Table Curve 2 Pickup (27)', 'CustomCurve', '2UVP', 'CustomUnderVoltageCurveControllerPickup', 0),
    ('2.734', 'Table Curve 2 Reset (27)', 'CustomCurve', '2UVR', 'CustomUnderVoltageCurveControllerReset', 0),
    ('2.735', 'Table Curve 3 Pickup (27)', 'CustomCurve', '3UVP', 'CustomUnderVoltageCurveControllerPickup', 0),
    ('2.736', 'Table Curve 3 Reset (27)', 'CustomCurve', '3UVR', 'CustomUnderVoltageCurveControllerReset', 0),
    ('2.737', 'Table Curve 4 Pickup (27)', 'CustomCurve', '4UVP', 'CustomUnderVoltageCurveControllerPickup', 0),
    ('2.738', 'Table Curve 4 Reset (27)', 'CustomCurve', '4UVR', 'CustomUnderVoltageCurveControllerReset', 0);
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.761', 'Table Curve 1 Pickup (59)', 'CustomCurve', '1OVP', 'CustomOverVoltageCurveControllerPickup', 0),
    ('2.762', 'Table Curve 1 Reset (59)', 'CustomCurve', '1OVR', 'CustomOverVoltageCurveControllerReset', 0),
    ('2.763', 'Table Curve 2 Pickup (59)', 'CustomCurve', '2OVP', 'CustomOverVoltageCurveControllerPickup', 0),
    ('2.764', 'Table Curve 2 Reset (59)', 'CustomCurve', '2OVR', 'CustomOverVoltageCurveControllerReset', 0),
    ('2.765', 'Table Curve 3 Pickup (59)', 'CustomCurve', '3OVP', 'CustomOverVoltageCurveControllerPickup', 0),
    ('2.766', 'Table Curve 3 Reset (59)', 'CustomCurve', '3OVR', 'CustomOverVoltageCurveControllerReset', 0),
    ('2.767', 'Table Curve 4 Pickup (59)', 'CustomCurve', '4OVP', 'CustomOverVoltageCurveControllerPickup', 0),
    ('2.768', 'Table Curve 4 Reset (59)', 'CustomCurve', '4OVR', 'CustomOverVoltageCurveControllerReset', 0);

-- Transformer setup (BaslerIXSATROBE111 TransSetupController: winding connections with their IEC vector group, taps entered or
-- calculated by Domain.CalculateTaps from the rating, the circuits' kV, CT ratios and connections; AppCommonKeys
-- names the keys: circuit 1 in 50300xxxx, circuit 2 in 50301xxxx, the rating and calculation mode in 5002000xx; the CT ratios
-- 500000005 and 503010001 are the CT/VT screen's phase CT ratios).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('TransConnList', 0, '0', 'WYE'),
    ('TransConnList', 1, '1', 'DAB'),
    ('TransConnList', 2, '2', 'DAC'),
    ('TransConnList', 3, '3', 'ZAB'),
    ('TransConnList', 4, '4', 'ZAC'),
    ('PhaseRelList', 0, '0', 'A'),
    ('PhaseRelList', 1, '1', 'B'),
    ('PhaseRelList', 2, '2', 'C'),
    ('PolarityList', 0, '0', 'Normal'),
    ('PolarityList', 1, '1', 'Reverse'),
    ('DiffCircuitList', 0, '0', 'Primary'),
    ('DiffCircuitList', 1, '1', 'Secondary'),
    ('DiffCircuitList', 2, '2', 'None'),
    ('TapCalcModeList', 0, '0', 'Manual'),
    ('TapCalcModeList', 1, '1', 'Automatic'),
    ('TransCTConnList', 0, '0', 'DELTA'),
    ('TransCTConnList', 1, '1', 'WYE');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('TransSetupView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('TransSetupView', 'TSG', 'GroupBox', 0, 'Transformer Connections', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt1TransConn', 'ComboBox', 1, 'Circuit 1 Transformer Connection', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt1PhaseRel', 'ComboBox', 2, 'Circuit 1 Phase Relationship', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt1Polarity', 'ComboBox', 3, 'Circuit 1 Polarity', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt1DiffCircuit', 'ComboBox', 4, 'Circuit 1 Differential Circuit', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt2TransConn', 'ComboBox', 5, 'Circuit 2 Transformer Connection', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt2PhaseRel', 'ComboBox', 6, 'Circuit 2 Phase Relationship', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt2Polarity', 'ComboBox', 7, 'Circuit 2 Polarity', -1, 'M', ''),
    ('TransSetupView', 'TSG.TSGCkt2DiffCircuit', 'ComboBox', 8, 'Circuit 2 Differential Circuit', -1, 'M', ''),
    ('TransSetupView', 'TSGIECG', 'GroupBox', 9, 'IEC Vector Group', -1, 'M', ''),
    ('TransSetupView', 'TSGIECG.TSGIECGIECText', 'Label', 10, '', -1, 'M', ''),
    ('TransSetupView', 'TSGIECG.TSGIECGIECSetup', 'Button', 11, 'IEC Setup...', -1, 'M', ''),
    ('TransSetupView', 'TTGTTH', 'GroupBox', 12, 'Tap Calculation', -1, 'M', ''),
    ('TransSetupView', 'TTGTTH.TTGTTHTapCalcMode', 'ComboBox', 13, 'Tap Calculation Mode', -1, 'M', ''),
    ('TransSetupView', 'TTGTTH.TTGTTHMVARating', 'NumericTextBox', 14, 'Transformer Rating (MVA)', -1, 'M', ''),
    ('TransSetupView', 'TTGTTH.TTGTTHCalcTaps', 'Button', 15, 'Calculate Taps', -1, 'M', ''),
    ('TransSetupView', 'TTGTTG', 'GroupBox', 16, 'Circuit Ratings and Taps', -1, 'M', ''),
    ('TransSetupView', 'TTGTTG.TTGTTGCkt1KVRating', 'NumericTextBox', 17, 'Circuit 1 Rating (kV)', -1, 'M', ''),
    ('TransSetupView', 'TTGTTG.TTGTTGCkt1Tap', 'NumericTextBox', 18, 'Circuit 1 Tap', -1, 'M', ''),
    ('TransSetupView', 'TTGTTG.TTGTTGCkt2KVRating', 'NumericTextBox', 19, 'Circuit 2 Rating (kV)', -1, 'M', ''),
    ('TransSetupView', 'TTGTTG.TTGTTGCkt2Tap', 'NumericTextBox', 20, 'Circuit 2 Tap', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt1', 'GroupBox', 21, 'CT Circuit 1', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt1.TTGCTGCkt1Ratio', 'NumericTextBox', 22, 'CT Ratio', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt1.TTGCTGCkt1Conn', 'ComboBox', 23, 'CT Connection', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt2', 'GroupBox', 24, 'CT Circuit 2', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt2.TTGCTGCkt2Ratio', 'NumericTextBox', 25, 'CT Ratio', -1, 'M', ''),
    ('TransSetupView', 'TTGCTGCkt2.TTGCTGCkt2Conn', 'ComboBox', 26, 'CT Connection', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TransSetupView_:TSGCkt1TransConn', 2, 'TransDiff1.TransConnection', '503000002', 'List', 'Circuit 1 Transformer Connection', 1, 6, 'TransConnList', 1),
    ('TransSetupView_:TSGCkt1PhaseRel', 2, 'TransDiff1.PhaseRelationship', '503000003', 'List', 'Circuit 1 Phase Relationship', 1, 6, 'PhaseRelList', 1),
    ('TransSetupView_:TSGCkt1Polarity', 2, 'TransDiff1.Polarity', '503000004', 'List', 'Circuit 1 Polarity', 1, 6, 'PolarityList', 1),
    ('TransSetupView_:TSGCkt1DiffCircuit', 2, 'TransDiff1.DiffCircuit', '503000013', 'List', 'Circuit 1 Differential Circuit', 1, 6, 'DiffCircuitList', 1),
    ('TransSetupView_:IECString1', 2, 'TransDiff1.IECString', '503000014', 'Text', 'Circuit 1 IEC String', 1, 6, '', 1),
    ('TransSetupView_:TSGCkt2TransConn', 2, 'TransDiff2.TransConnection', '503010002', 'List', 'Circuit 2 Transformer Connection', 1, 6, 'TransConnList', 1),
    ('TransSetupView_:TSGCkt2PhaseRel', 2, 'TransDiff2.PhaseRelationship', '503010003', 'List', 'Circuit 2 Phase Relationship', 1, 6, 'PhaseRelList', 1),
    ('TransSetupView_:TSGCkt2Polarity', 2, 'TransDiff2.Polarity', '503010004', 'List', 'Circuit 2 Polarity', 1, 6, 'PolarityList', 1),
    ('TransSetupView_:TSGCkt2DiffCircuit', 2, 'TransDiff2.DiffCircuit', '503010013', 'List', 'Circuit 2 Differential Circuit', 1, 6, 'DiffCircuitList', 1),
    ('TransSetupView_:IECString2', 2, 'TransDiff2.IECString', '503010014', 'Text', 'Circuit 2 IEC String', 1, 6, '', 1),
    ('TransSetupView_:TTGTTHTapCalcMode', 2, 'System_Configure.TapCalcMethod', '500200016', 'OnOff', 'Tap Calculation Mode', 1, 6, 'TapCalcModeList', 1),
    ('TransSetupView_:TTGTTHMVARating', 2, 'System_Configure.MVARating', '500200015', 'Number', 'Transformer Rating (MVA)', 1, 6, '', 1),
    ('TransSetupView_:TTGTTGCkt1KVRating', 2, 'TransDiff1.KVRating', '503000012', 'Number', 'Circuit 1 Rating (kV)', 1, 6, '', 1),
    ('TransSetupView_:TTGTTGCkt1Tap', 2, 'TransDiff1.Tap', '503000008', 'Tap', 'Circuit 1 Tap', 1, 6, '', 1),
    ('TransSetupView_:TTGTTGCkt2KVRating', 2, 'TransDiff2.KVRating', '503010012', 'Number', 'Circuit 2 Rating (kV)', 1, 6, '', 1),
    ('TransSetupView_:TTGTTGCkt2Tap', 2, 'TransDiff2.Tap', '503010008', 'Tap', 'Circuit 2 Tap', 1, 6, '', 1),
    ('TransSetupView_:TTGCTGCkt1Ratio', 2, 'ThreePhaseBus1.CtPrimary', '500000005', 'Ratio', 'Circuit 1 CT Ratio', 1, 6, '', 1),
    ('TransSetupView_:TTGCTGCkt1Conn', 2, 'TransDiff1.CTConnection', '503000000', 'List', 'Circuit 1 CT Connection', 1, 6, 'TransCTConnList', 1),
    ('TransSetupView_:TTGCTGCkt2Ratio', 2, 'PhaseCurrConfig2.Ratio', '503010001', 'Ratio', 'Circuit 2 CT Ratio', 1, 6, '', 1),
    ('TransSetupView_:TTGCTGCkt2Conn', 2, 'TransDiff2.CTConnection', '503010000', 'List', 'Circuit 2 CT Connection', 1, 6, 'TransCTConnList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('TransDiff1.TransConnection', '0'),
    ('TransDiff1.PhaseRelationship', '0'),
    ('TransDiff1.Polarity', '0'),
    ('TransDiff1.DiffCircuit', '0'),
    ('TransDiff1.IECString', '0'),
    ('TransDiff2.TransConnection', '0'),
    ('TransDiff2.PhaseRelationship', '0'),
    ('TransDiff2.Polarity', '0'),
    ('TransDiff2.DiffCircuit', '1'),
    ('TransDiff2.IECString', '0'),
    ('System_Configure.MVARating', '10'),
    ('TransDiff1.KVRating', '13.8'),
    ('TransDiff1.Tap', '5'),
    ('TransDiff2.KVRating', '69'),
    ('TransDiff2.Tap', '5'),
    ('TransDiff1.CTConnection', '1'),
    ('TransDiff2.CTConnection', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1.6', 'Transformer Setup', 'TransSetupView', 'TransSetupController', 0);

-- The logic designer's tables (BaslerIXSATROLogicLibrary2 DeviceData readers, with the columns they order by; as BaslerIXSATRODGC2020ES/BaslerIXSATRODGC2020/BaslerIXSATRODECS250).
CREATE TABLE LogicInputsOutputs (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    PointName TEXT NOT NULL DEFAULT '', PointType TEXT NOT NULL DEFAULT '', EmbeddedPointName TEXT NOT NULL DEFAULT '',
    GoObjectName TEXT NOT NULL DEFAULT 'NA', HasGoPort TEXT NOT NULL DEFAULT 'False', BinaryPointIndex INTEGER NOT NULL DEFAULT -1,
    IsLogicVariable TEXT NOT NULL DEFAULT 'False', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '');
CREATE TABLE LogicHardwareOutputs (OutputName TEXT NOT NULL, OutputType TEXT NOT NULL DEFAULT '', OutputContacts TEXT NOT NULL DEFAULT '');
CREATE TABLE LogicComponents (ID INTEGER NOT NULL DEFAULT 0, Component TEXT NOT NULL, ClassName TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicElementDefinitions (ID INTEGER NOT NULL PRIMARY KEY, ElementName TEXT NOT NULL, Version INTEGER NOT NULL DEFAULT 1, PointName TEXT NOT NULL DEFAULT '', PointDisplayName TEXT NOT NULL DEFAULT '', PointDisplayNameID INTEGER NOT NULL DEFAULT -1, PointPosition INTEGER NOT NULL DEFAULT 0, PointType INTEGER NOT NULL DEFAULT 0, EmbeddedPointName TEXT NOT NULL DEFAULT '', BinaryPointIndex INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, HasGoPort TEXT NOT NULL DEFAULT 'False', AutoLogic0 TEXT NOT NULL DEFAULT '');
CREATE TABLE LogicElements (ElementName TEXT NOT NULL, PalettePosition INTEGER NOT NULL DEFAULT 0, Version INTEGER NOT NULL DEFAULT 1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, ViewIDField TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicElementsTreeList (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '', TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ElementName TEXT NOT NULL DEFAULT '', Version INTEGER NOT NULL DEFAULT 1);
CREATE TABLE LogicSetupData (ID INTEGER NOT NULL DEFAULT 0, PropertyName TEXT NOT NULL, PropertyData TEXT NOT NULL DEFAULT '', logicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicUserSettings (UserSettingName TEXT NOT NULL, LogicStringID INTEGER NOT NULL DEFAULT -1, IsComboBoxString TEXT NOT NULL DEFAULT 'False');
CREATE TABLE LogicViews (ViewIDNumber INTEGER NOT NULL, ViewName TEXT NOT NULL DEFAULT '', ViewNameID INTEGER NOT NULL DEFAULT -1, ViewDescription TEXT NOT NULL DEFAULT '', ViewDescriptionID INTEGER NOT NULL DEFAULT -1, ViewType TEXT NOT NULL DEFAULT '', UserChangeableName TEXT NOT NULL DEFAULT 'False', DisplayOrderID INTEGER NOT NULL DEFAULT 0);
-- Programmable logic: BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (BaslerIXSATROLogicLibrary2 logic designer), its
-- pages, the compiler's limits (BaslerIXSATROLogicLibrary2 LogicConstraints), its gates, and a physical input and output to wire (the local
-- contact points IN1 and OUT1 of AllBinaryPoints).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4', 'Programmable Logic', -1, 'LogicView2', 'LogicController2');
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
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('1.1', 'IN1', 'Input 1', 'IN1', 'IN1', 'PhysicalInput', 21, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.1', 'OUT1', 'Output 1', 'OUT1', 'OUT1', 'PhysicalOutput', 25, 'True'),
    ('9', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('OUT1', '0', '1');

-- Phase differential 87 (BaslerIXSATROBE111 _87Controller: the mode opens the slopes or the flux balance settings, the harmonic, unrestrained-trip and transient groups follow the application, the pickup characteristic is drawn beside; the circuit taps are the transformer setup's; group settings, key G + 0600xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_87ModeList', 0, '0', 'Disabled'),
    ('_87ModeList', 1, '1', 'Phase Differential'),
    ('_87ModeList', 2, '2', 'Flux Balance'),
    ('_87SlopeModeList', 0, '0', 'Average'),
    ('_87SlopeModeList', 1, '1', 'Maximum');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_87View', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_87View', '_87Group', 'GroupBox', 0, '87 Phase Differential', -1, 'M', ''),
    ('_87View', '_87Group._87GroupMode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_87View', '_87Group._87GroupMinRestrainedPickup', 'NumericTextBox', 2, 'Minimum Restrained Pickup', -1, 'M', ''),
    ('_87View', '_87Group._87GroupSlope1', 'NumericTextBox', 3, 'Slope 1', -1, 'M', ''),
    ('_87View', '_87Group._87Group_2ndRestrainedPickup', 'NumericTextBox', 4, 'Slope 2 Restraint', -1, 'M', ''),
    ('_87View', '_87Group._87GroupSlope2', 'NumericTextBox', 5, 'Slope 2', -1, 'M', ''),
    ('_87View', '_87Group._87GroupSlopeMode', 'ComboBox', 6, 'Slope Mode', -1, 'M', ''),
    ('_87View', '_87Group._87GroupTimeDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M', ''),
    ('_87View', '_87Group._87GroupFluxPickup', 'NumericTextBox', 8, 'Flux Balance Pickup', -1, 'M', ''),
    ('_87View', '_87Group._87GroupFluxSource', 'ComboBox', 9, 'Flux Balance Source', -1, 'M', ''),
    ('_87View', '_87Group._87GroupCT1Tap', 'NumericTextBox', 10, 'CT Circuit 1 Tap', -1, 'M', ''),
    ('_87View', '_87Group._87GroupCT2Tap', 'NumericTextBox', 11, 'CT Circuit 2 Tap', -1, 'M', ''),
    ('_87View', 'AlarmGroup', 'GroupBox', 12, 'Alarm', -1, 'M', ''),
    ('_87View', 'AlarmGroup.AlarmGroupAlarmSlope', 'NumericTextBox', 13, 'Alarm Slope', -1, 'M', ''),
    ('_87View', 'AlarmGroup.AlarmGroupAlarmFluxPickup', 'NumericTextBox', 14, 'Alarm Flux Pickup', -1, 'M', ''),
    ('_87View', 'UTripGroup', 'GroupBox', 15, 'Unrestrained Trip', -1, 'M', ''),
    ('_87View', 'UTripGroup.UTripGroupMode', 'ComboBox', 16, 'Mode', -1, 'M', ''),
    ('_87View', 'UTripGroup.UTripGroupPickupValue', 'NumericTextBox', 17, 'Pickup', -1, 'M', ''),
    ('_87View', 'HarmonicGroup', 'GroupBox', 18, 'Harmonic Restraint', -1, 'M', ''),
    ('_87View', 'HarmonicGroup.HarmonicGroupShared', 'ComboBox', 19, 'Sharing', -1, 'M', ''),
    ('_87View', 'HarmonicGroup.HarmonicGroup_2nd', 'NumericTextBox', 20, '2nd Harmonic', -1, 'M', ''),
    ('_87View', 'HarmonicGroup.HarmonicGroup_5th', 'NumericTextBox', 21, '5th Harmonic', -1, 'M', ''),
    ('_87View', 'TransientGroup', 'GroupBox', 22, 'Transient', -1, 'M', ''),
    ('_87View', 'TransientGroup.TransientGroupDelay', 'NumericTextBox', 23, 'Delay', -1, 'M', ''),
    ('_87View', 'TransientGroup.TransientGroupOperate', 'NumericTextBox', 24, 'Operate', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87View________:_87GroupMode', 3, '_87._87GroupMode.Group#', '10600000,20600000,30600000,40600000', 'List', 'Mode', 1, 6, '_87ModeList', 1),
    ('_87View________:_87GroupMinRestrainedPickup', 3, '_87._87GroupMinRestrainedPickup.Group#', '10600001,20600001,30600001,40600001', 'Number', 'Minimum Restrained Pickup', 1, 6, '', 1),
    ('_87View________:_87GroupSlope1', 3, '_87._87GroupSlope1.Group#', '10600002,20600002,30600002,40600002', 'Number', 'Slope 1', 1, 6, '', 1),
    ('_87View________:_87Group_2ndRestrainedPickup', 3, '_87._87Group_2ndRestrainedPickup.Group#', '10600003,20600003,30600003,40600003', 'Number', 'Slope 2 Restraint', 1, 6, '', 1),
    ('_87View________:_87GroupSlope2', 3, '_87._87GroupSlope2.Group#', '10600004,20600004,30600004,40600004', 'Number', 'Slope 2', 1, 6, '', 1),
    ('_87View________:_87GroupSlopeMode', 3, '_87._87GroupSlopeMode.Group#', '10600005,20600005,30600005,40600005', 'List', 'Slope Mode', 1, 6, '_87SlopeModeList', 1),
    ('_87View________:_87GroupTimeDelay', 3, '_87._87GroupTimeDelay.Group#', '10600006,20600006,30600006,40600006', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_87View________:_87GroupFluxPickup', 3, '_87._87GroupFluxPickup.Group#', '10600007,20600007,30600007,40600007', 'Pickup', 'Flux Balance Pickup', 1, 6, '', 1),
    ('_87View________:_87GroupFluxSource', 3, '_87._87GroupFluxSource.Group#', '10600008,20600008,30600008,40600008', 'List', 'Flux Balance Source', 1, 6, 'BusCTList', 1),
    ('_87View________:AlarmGroupAlarmSlope', 3, '_87.AlarmGroupAlarmSlope.Group#', '10600009,20600009,30600009,40600009', 'Number', 'Alarm Slope', 1, 6, '', 1),
    ('_87View________:AlarmGroupAlarmFluxPickup', 3, '_87.AlarmGroupAlarmFluxPickup.Group#', '10600010,20600010,30600010,40600010', 'Pickup', 'Alarm Flux Pickup', 1, 6, '', 1),
    ('_87View________:UTripGroupMode', 3, '_87.UTripGroupMode.Group#', '10600011,20600011,30600011,40600011', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_87View________:UTripGroupPickupValue', 3, '_87.UTripGroupPickupValue.Group#', '10600012,20600012,30600012,40600012', 'Number', 'Pickup', 1, 6, '', 1),
    ('_87View________:HarmonicGroupShared', 3, '_87.HarmonicGroupShared.Group#', '10600013,20600013,30600013,40600013', 'List', 'Sharing', 1, 6, 'OnOffList', 1),
    ('_87View________:HarmonicGroup_2nd', 3, '_87.HarmonicGroup_2nd.Group#', '10600014,20600014,30600014,40600014', 'Number', '2nd Harmonic', 1, 6, '', 1),
    ('_87View________:HarmonicGroup_5th', 3, '_87.HarmonicGroup_5th.Group#', '10600015,20600015,30600015,40600015', 'Number', '5th Harmonic', 1, 6, '', 1),
    ('_87View________:TransientGroupDelay', 3, '_87.TransientGroupDelay.Group#', '10600016,20600016,30600016,40600016', 'Time', 'Delay', 1, 6, '', 1),
    ('_87View________:TransientGroupOperate', 3, '_87.TransientGroupOperate.Group#', '10600017,20600017,30600017,40600017', 'Number', 'Operate', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_87._87GroupMode.Group0', '0'), ('_87._87GroupMode.Group1', '0'), ('_87._87GroupMode.Group2', '0'), ('_87._87GroupMode.Group3', '0'),
    ('_87._87GroupMinRestrainedPickup.Group0', '0.35'), ('_87._87GroupMinRestrainedPickup.Group1', '0.35'), ('_87._87GroupMinRestrainedPickup.Group2', '0.35'), ('_87._87GroupMinRestrainedPickup.Group3', '0.35'),
    ('_87._87GroupSlope1.Group0', '25'), ('_87._87GroupSlope1.Group1', '25'), ('_87._87GroupSlope1.Group2', '25'), ('_87._87GroupSlope1.Group3', '25'),
    ('_87._87Group_2ndRestrainedPickup.Group0', '2'), ('_87._87Group_2ndRestrainedPickup.Group1', '2'), ('_87._87Group_2ndRestrainedPickup.Group2', '2'), ('_87._87Group_2ndRestrainedPickup.Group3', '2'),
    ('_87._87GroupSlope2.Group0', '50'), ('_87._87GroupSlope2.Group1', '50'), ('_87._87GroupSlope2.Group2', '50'), ('_87._87GroupSlope2.Group3', '50'),
    ('_87._87GroupSlopeMode.Group0', '0'), ('_87._87GroupSlopeMode.Group1', '0'), ('_87._87GroupSlopeMode.Group2', '0'), ('_87._87GroupSlopeMode.Group3', '0'),
    ('_87._87GroupTimeDelay.Group0', '0'), ('_87._87GroupTimeDelay.Group1', '0'), ('_87._87GroupTimeDelay.Group2', '0'), ('_87._87GroupTimeDelay.Group3', '0'),
    ('_87._87GroupFluxPickup.Group0', '0.5'), ('_87._87GroupFluxPickup.Group1', '0.5'), ('_87._87GroupFluxPickup.Group2', '0.5'), ('_87._87GroupFluxPickup.Group3', '0.5'),
    ('_87._87GroupFluxSource.Group0', '0'), ('_87._87GroupFluxSource.Group1', '0'), ('_87._87GroupFluxSource.Group2', '0'), ('_87._87GroupFluxSource.Group3', '0'),
    ('_87.AlarmGroupAlarmSlope.Group0', '50'), ('_87.AlarmGroupAlarmSlope.Group1', '50'), ('_87.AlarmGroupAlarmSlope.Group2', '50'), ('_87.AlarmGroupAlarmSlope.Group3', '50'),
    ('_87.AlarmGroupAlarmFluxPickup.Group0', '0.5'), ('_87.AlarmGroupAlarmFluxPickup.Group1', '0.5'), ('_87.AlarmGroupAlarmFluxPickup.Group2', '0.5'), ('_87.AlarmGroupAlarmFluxPickup.Group3', '0.5'),
    ('_87.UTripGroupMode.Group0', '0'), ('_87.UTripGroupMode.Group1', '0'), ('_87.UTripGroupMode.Group2', '0'), ('_87.UTripGroupMode.Group3', '0'),
    ('_87.UTripGroupPickupValue.Group0', '6'), ('_87.UTripGroupPickupValue.Group1', '6'), ('_87.UTripGroupPickupValue.Group2', '6'), ('_87.UTripGroupPickupValue.Group3', '6'),
    ('_87.HarmonicGroupShared.Group0', '0'), ('_87.HarmonicGroupShared.Group1', '0'), ('_87.HarmonicGroupShared.Group2', '0'), ('_87.HarmonicGroupShared.Group3', '0'),
    ('_87.HarmonicGroup_2nd.Group0', '15'), ('_87.HarmonicGroup_2nd.Group1', '15'), ('_87.HarmonicGroup_2nd.Group2', '15'), ('_87.HarmonicGroup_2nd.Group3', '15'),
    ('_87.HarmonicGroup_5th.Group0', '35'), ('_87.HarmonicGroup_5th.Group1', '35'), ('_87.HarmonicGroup_5th.Group2', '35'), ('_87.HarmonicGroup_5th.Group3', '35'),
    ('_87.TransientGroupDelay.Group0', '0'), ('_87.TransientGroupDelay.Group1', '0'), ('_87.TransientGroupDelay.Group2', '0'), ('_87.TransientGroupDelay.Group3', '0'),
    ('_87.TransientGroupOperate.Group0', '0'), ('_87.TransientGroupOperate.Group1', '0'), ('_87.TransientGroupOperate.Group2', '0'), ('_87.TransientGroupOperate.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.18', 'Phase Differential (87)', '_87View', '', '_87Controller', 1);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87View________:_87GroupCT1Tap', 2, 'TransDiff1.Tap', '503000008', 'Tap', 'Circuit 1 Tap', 1, 6, '', 1),
    ('_87View________:_87GroupCT2Tap', 2, 'TransDiff2.Tap', '503010008', 'Tap', 'Circuit 2 Tap', 1, 6, '', 1),
    ('ShowUnrestrainedGraph', 1, 'ShowUnrestrainedGraph', '', 'OnOff', 'Show Unrestrained Graph', 1, 1, 'OnOffList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ShowUnrestrainedGraph', '0');
-- Undercurrent 37 (BaslerIXSATROBE111 _37Controller on BaslerIXSATROScreenLibrary's: the element's settings open with its mode, the CT source with the style's second CT set; group settings, key G + 1200xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_37ModeList', 0, '0', 'Disabled'),
    ('_37ModeList', 1, '4', '3 Phase');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_37View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_37View', 'GroupBox', 'GroupBox', 0, '37 Element', -1, 'M', ''),
    ('_37View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_37View', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_37View', 'GroupBox.InhibitLevel', 'NumericTextBox', 3, 'Inhibit Level', -1, 'M', ''),
    ('_37View', 'GroupBox.TimeDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M', ''),
    ('_37View', 'GroupBox.Source', 'ComboBox', 5, 'Source', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_37View________1:Mode', 3, '_371.Mode.Group#', '11200000,21200000,31200000,41200000', 'List', 'Mode', 1, 6, '_37ModeList', 1),
    ('_37View________1:Pickup', 3, '_371.Pickup.Group#', '11200001,21200001,31200001,41200001', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_37View________1:InhibitLevel', 3, '_371.InhibitLevel.Group#', '11200002,21200002,31200002,41200002', 'Pickup', 'Inhibit Level', 1, 6, '', 1),
    ('_37View________1:TimeDelay', 3, '_371.TimeDelay.Group#', '11200003,21200003,31200003,41200003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_37View________1:Source', 3, '_371.Source.Group#', '11200004,21200004,31200004,41200004', 'List', 'Source', 1, 6, 'BusCTList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_371.Mode.Group0', '0'), ('_371.Mode.Group1', '0'), ('_371.Mode.Group2', '0'), ('_371.Mode.Group3', '0'),
    ('_371.Pickup.Group0', '0.5'), ('_371.Pickup.Group1', '0.5'), ('_371.Pickup.Group2', '0.5'), ('_371.Pickup.Group3', '0.5'),
    ('_371.InhibitLevel.Group0', '0.1'), ('_371.InhibitLevel.Group1', '0.1'), ('_371.InhibitLevel.Group2', '0.1'), ('_371.InhibitLevel.Group3', '0.1'),
    ('_371.TimeDelay.Group0', '50'), ('_371.TimeDelay.Group1', '50'), ('_371.TimeDelay.Group2', '50'), ('_371.TimeDelay.Group3', '50'),
    ('_371.Source.Group0', '0'), ('_371.Source.Group1', '0'), ('_371.Source.Group2', '0'), ('_371.Source.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.19', 'Undercurrent (37-1)', '_37View', '1', '_37Controller', 1);

-- Logic timers 62 (BaslerIXSATROBE111 _62Controller: a timer's T1 opens with any mode, its T2 with any but Latched; keys 6005nn00x).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_62ModeList', 0, '0', 'Disabled'),
    ('_62ModeList', 1, '1', 'Pickup/Dropout'),
    ('_62ModeList', 2, '2', 'One Shot Nonretriggerable'),
    ('_62ModeList', 3, '3', 'One Shot Retriggerable'),
    ('_62ModeList', 4, '4', 'Oscillator'),
    ('_62ModeList', 5, '5', 'Integrating'),
    ('_62ModeList', 6, '6', 'Latched');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_62View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_62View', 'Timers', 'GroupBox', 0, '62 Logic Timers', -1, 'M', ''),
    ('_62View', 'Timers.62_1TimerMode', 'ComboBox', 1, '62-1 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_1TimerTimer1', 'NumericTextBox', 2, '62-1 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_1TimerTimer2', 'NumericTextBox', 3, '62-1 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_2TimerMode', 'ComboBox', 4, '62-2 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_2TimerTimer1', 'NumericTextBox', 5, '62-2 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_2TimerTimer2', 'NumericTextBox', 6, '62-2 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_3TimerMode', 'ComboBox', 7, '62-3 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_3TimerTimer1', 'NumericTextBox', 8, '62-3 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_3TimerTimer2', 'NumericTextBox', 9, '62-3 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_4TimerMode', 'ComboBox', 10, '62-4 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_4TimerTimer1', 'NumericTextBox', 11, '62-4 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_4TimerTimer2', 'NumericTextBox', 12, '62-4 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_5TimerMode', 'ComboBox', 13, '62-5 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_5TimerTimer1', 'NumericTextBox', 14, '62-5 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_5TimerTimer2', 'NumericTextBox', 15, '62-5 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_6TimerMode', 'ComboBox', 16, '62-6 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_6TimerTimer1', 'NumericTextBox', 17, '62-6 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_6TimerTimer2', 'NumericTextBox', 18, '62-6 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_7TimerMode', 'ComboBox', 19, '62-7 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_7TimerTimer1', 'NumericTextBox', 20, '62-7 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_7TimerTimer2', 'NumericTextBox', 21, '62-7 T2 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_8TimerMode', 'ComboBox', 22, '62-8 Mode', -1, 'M', ''),
    ('_62View', 'Timers.62_8TimerTimer1', 'NumericTextBox', 23, '62-8 T1 Time', -1, 'M', ''),
    ('_62View', 'Timers.62_8TimerTimer2', 'NumericTextBox', 24, '62-8 T2 Time', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_62View________:62_1TimerMode', 2, '_62_1.Mode', '600501000', 'List', '62-1 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_1TimerTimer1', 2, '_62_1.Timer1', '600501001', 'Time', '62-1 T1 Time', 1, 6, '', 1),
    ('_62View________:62_1TimerTimer2', 2, '_62_1.Timer2', '600501002', 'Time', '62-1 T2 Time', 1, 6, '', 1),
    ('_62View________:62_2TimerMode', 2, '_62_2.Mode', '600502000', 'List', '62-2 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_2TimerTimer1', 2, '_62_2.Timer1', '600502001', 'Time', '62-2 T1 Time', 1, 6, '', 1),
    ('_62View________:62_2TimerTimer2', 2, '_62_2.Timer2', '600502002', 'Time', '62-2 T2 Time', 1, 6, '', 1),
    ('_62View________:62_3TimerMode', 2, '_62_3.Mode', '600503000', 'List', '62-3 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_3TimerTimer1', 2, '_62_3.Timer1', '600503001', 'Time', '62-3 T1 Time', 1, 6, '', 1),
    ('_62View________:62_3TimerTimer2', 2, '_62_3.Timer2', '600503002', 'Time', '62-3 T2 Time', 1, 6, '', 1),
    ('_62View________:62_4TimerMode', 2, '_62_4.Mode', '600504000', 'List', '62-4 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_4TimerTimer1', 2, '_62_4.Timer1', '600504001', 'Time', '62-4 T1 Time', 1, 6, '', 1),
    ('_62View________:62_4TimerTimer2', 2, '_62_4.Timer2', '600504002', 'Time', '62-4 T2 Time', 1, 6, '', 1),
    ('_62View________:62_5TimerMode', 2, '_62_5.Mode', '600505000', 'List', '62-5 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_5TimerTimer1', 2, '_62_5.Timer1', '600505001', 'Time', '62-5 T1 Time', 1, 6, '', 1),
    ('_62View________:62_5TimerTimer2', 2, '_62_5.Timer2', '600505002', 'Time', '62-5 T2 Time', 1, 6, '', 1),
    ('_62View________:62_6TimerMode', 2, '_62_6.Mode', '600506000', 'List', '62-6 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_6TimerTimer1', 2, '_62_6.Timer1', '600506001', 'Time', '62-6 T1 Time', 1, 6, '', 1),
    ('_62View________:62_6TimerTimer2', 2, '_62_6.Timer2', '600506002', 'Time', '62-6 T2 Time', 1, 6, '', 1),
    ('_62View________:62_7TimerMode', 2, '_62_7.Mode', '600507000', 'List', '62-7 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_7TimerTimer1', 2, '_62_7.Timer1', '600507001', 'Time', '62-7 T1 Time', 1, 6, '', 1),
    ('_62View________:62_7TimerTimer2', 2, '_62_7.Timer2', '600507002', 'Time', '62-7 T2 Time', 1, 6, '', 1),
    ('_62View________:62_8TimerMode', 2, '_62_8.Mode', '600508000', 'List', '62-8 Mode', 1, 6, '_62ModeList', 1),
    ('_62View________:62_8TimerTimer1', 2, '_62_8.Timer1', '600508001', 'Time', '62-8 T1 Time', 1, 6, '', 1),
    ('_62View________:62_8TimerTimer2', 2, '_62_8.Timer2', '600508002', 'Time', '62-8 T2 Time', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_62_1.Mode', '0'),
    ('_62_1.Timer1', '0'),
    ('_62_1.Timer2', '0'),
    ('_62_2.Mode', '0'),
    ('_62_2.Timer1', '0'),
    ('_62_2.Timer2', '0'),
    ('_62_3.Mode', '0'),
    ('_62_3.Timer1', '0'),
    ('_62_3.Timer2', '0'),
    ('_62_4.Mode', '0'),
    ('_62_4.Timer1', '0'),
    ('_62_4.Timer2', '0'),
    ('_62_5.Mode', '0'),
    ('_62_5.Timer1', '0'),
    ('_62_5.Timer2', '0'),
    ('_62_6.Mode', '0'),
    ('_62_6.Timer1', '0'),
    ('_62_6.Timer2', '0'),
    ('_62_7.Mode', '0'),
    ('_62_7.Timer1', '0'),
    ('_62_7.Timer2', '0'),
    ('_62_8.Mode', '0'),
    ('_62_8.Timer1', '0'),
    ('_62_8.Timer2', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('2.20', 'Logic Timers (62)', '_62View', '_62Controller', 0);

-- Fault recording. Settings (BaslerIXSATROScreenLibrary FaultRecordController, the domain's IFaultRecordApp keys: the record length in
-- cycles is MaxSamples / (samples a cycle x records)); records read from the device (BaslerIXSATROScreenLibrary FaultRecordingController:
-- the list, the selected record's report, its oscillography files; BaslerIXSATROMainLibrary CommonKeys by these setting names).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('OscSamples', 'OscSamples', 'UINT16', '4', '64', '1', 'None'), ('OscRecords', 'OscRecords', 'UINT16', '1', '32', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FaultRecordView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('FaultRecordView', 'Group', 'GroupBox', 0, 'Oscillography', -1, 'M', ''),
    ('FaultRecordView', 'Group.Samples', 'NumericTextBox', 1, 'Samples per Cycle', -1, 'M', ''),
    ('FaultRecordView', 'Group.NumRecords', 'NumericTextBox', 2, 'Number of Records', -1, 'M', ''),
    ('FaultRecordView', 'Group.RecordLength', 'TextBox', 3, 'Cycles per Record', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FaultRecordView:Samples', 2, 'Oscillography.SampleResolution', '600210000', 'OscSamples', 'Samples per Cycle', 1, 6, '', 1),
    ('FaultRecordView:NumRecords', 2, 'Oscillography.NumRecords', '600210001', 'OscRecords', 'Number of Records', 1, 6, '', 1),
    ('FaultRecordView:RecordLength', 1, 'Oscillography.RecordLength', '', 'Text', 'Cycles per Record', 1, 1, '', 0),
    ('FaultReportReadAll', 0, 'FaultReportReadAll', '401100001', 'File', 'All Fault Records', 1, 0, '', 0),
    ('FaultReportReadNew', 0, 'FaultReportReadNew', '401100002', 'File', 'New Fault Records', 1, 0, '', 0),
    ('FaultReportReadSelected', 0, 'FaultReportReadSelected', '401100003', 'File', 'Selected Fault Report', 1, 0, '', 0),
    ('FaultReportReadLatestFaultID', 0, 'FaultReportReadLatestFaultID', '401100004', 'Count', 'Latest Fault', 1, 0, '', 0),
    ('FaultReportSelection', 0, 'FaultReportSelection', '401100005', 'Count', 'Fault Record Selection', 1, 1, '', 0),
    ('FaultReportReset', 0, 'FaultReportReset', '401100006', 'Command', 'Reset Fault Records', 1, 6, '', 0),
    ('FaultReportTrigger', 0, 'FaultReportTrigger', '401100007', 'Command', 'Trigger Fault Record', 1, 6, '', 0),
    ('SoeEventNumber', 0, 'SoeEventNumber', '401100008', 'Count', 'SER Event Selection', 1, 1, '', 0),
    ('SoeReadFault', 0, 'SoeReadFault', '401100009', 'File', 'Fault SER', 1, 0, '', 0),
    ('OscReportSelection', 0, 'OscReportSelection', '401200000', 'Count', 'Oscillography Selection', 1, 1, '', 0),
    ('OscReportReadConfig', 0, 'OscReportReadConfig', '401200001', 'File', 'Oscillography CFG', 1, 0, '', 0),
    ('OscReportReadData', 0, 'OscReportReadData', '401200002', 'File', 'Oscillography DAT', 1, 0, '', 0),
    ('OscReportReadHeader', 0, 'OscReportReadHeader', '401200005', 'File', 'Oscillography Header', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Oscillography.SampleResolution', '32'), ('Oscillography.NumRecords', '8'),
    ('Oscillography.RecordLength', '64');
-- The device's one fault record, as the Fault Records screen reads it (the device stand-in answers with these; file
-- keys hold the hex of their text): the list (FaultRecordProcessor's semicolon header), the record's report, its SER
-- (a header row, then one row an event, comma-separated: ReportController.UpdateListViewDisplay) and its one
-- oscillography set (COMTRADE configuration, data and header).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('FaultReportReadAll', hex('FAULT RECORDS' || char(13, 10) || '-#-;---DATE---;----TIME----;--EVENT TYPE--;--OSC--' || char(13, 10) ||
        '1;01/15/26;10:15:00.000;PHASE TRIP;1' || char(13, 10))),
    ('FaultReportReadNew', hex('FAULT RECORDS' || char(13, 10) || '-#-;---DATE---;----TIME----;--EVENT TYPE--;--OSC--' || char(13, 10) ||
        '1;01/15/26;10:15:00.000;PHASE TRIP;1' || char(13, 10))),
    ('FaultReportReadSelected', hex('FAULT RECORD 1' || char(13, 10) || 'DATE 01/15/26  TIME 10:15:00.000' || char(13, 10) ||
        'EVENT PHASE TRIP (51-1)' || char(13, 10) || 'IA 1250 A  IB 1238 A  IC 1261 A' || char(13, 10))),
    ('FaultReportReadLatestFaultID', '1'),
    ('SoeReadFault', hex('DATE,TIME,EVENT' || char(13, 10) || '01/15/26,10:15:00.000,51-1 PICKUP' || char(13, 10) ||
        '01/15/26,10:15:00.250,51-1 TRIP' || char(13, 10))),
    ('OscReportReadConfig', hex('BE1-11,1,1999' || char(13, 10) || '1,1A,0D' || char(13, 10) || '1,IA,A,,A,1,0,0,-32767,32767,1,1,P' || char(13, 10) ||
        '60' || char(13, 10) || '1' || char(13, 10) || '1920,4' || char(13, 10) || '15/01/2026,10:14:59.998000' || char(13, 10) ||
        '15/01/2026,10:15:00.000000' || char(13, 10) || 'ASCII' || char(13, 10))),
    ('OscReportReadData', hex('1,0,0' || char(13, 10) || '2,521,1250' || char(13, 10) || '3,1042,0' || char(13, 10) || '4,1563,-1250' || char(13, 10))),
    ('OscReportReadHeader', hex('BE1-11 OSCILLOGRAPHY RECORD 1, FAULT 1 PHASE TRIP' || char(13, 10)));
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1.7', 'Fault Recording', 'FaultRecordView', 'FaultRecordController', 0);
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.4', 'Fault Records', 'FaultRecordingView', 'FaultRecordingController');

-- Load profile (BaslerIXSATROScreenLibrary's LoadProfileController and MeterLoadProfileController on the domain's ILoadProfileApp; generated
-- LoadProfileView and MeterLoadProfile): its mode and logging interval (keys not named by the code), the log period
-- worked out from them (the interval times the device's 4000 records, in days; kept in the file only), and the
-- download of the device's log as a COMTRADE configuration and data file (file keys 401200003 and 401200004).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LoadProfileView:Mode', 2, 'LoadProfile.Mode', '600210002', 'OnOff', 'Load Profile Mode', 1, 6, 'OnOffList', 1),
    ('LoadProfileView:Interval', 2, 'LoadProfile.Interval', '600210003', 'Minutes', 'Logging Interval', 1, 6, '', 1),
    ('LoadProfileView:LogPeriod', 1, 'LoadProfile.LogPeriod', '', 'Text', 'Log Period (Days)', 1, 1, '', 0),
    ('LoadProfileReadConfig', 0, 'LoadProfileReadConfig', '401200003', 'File', 'Load Profile CFG', 1, 0, '', 0),
    ('LoadProfileReadData', 0, 'LoadProfileReadData', '401200004', 'File', 'Load Profile DAT', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LoadProfile.Mode', '0'), ('LoadProfile.Interval', '15'), ('LoadProfile.LogPeriod', '41.67'),
    ('LoadProfileReadConfig', hex('BE1-11,1,1999' || char(13, 10) || '1,1A,0D' || char(13, 10) || '1,IA DEMAND,A,,A,1,0,0,0,65535,1,1,P' || char(13, 10) ||
        '60' || char(13, 10) || '0' || char(13, 10) || '0,3' || char(13, 10) || '15/01/2026,00:00:00.000000' || char(13, 10) ||
        '15/01/2026,00:30:00.000000' || char(13, 10) || 'ASCII' || char(13, 10))),
    ('LoadProfileReadData', hex('1,0,250' || char(13, 10) || '2,900000000,262' || char(13, 10) || '3,1800000000,248' || char(13, 10)));
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LoadProfileView', '', 1, 1, 0), ('MeterLoadProfile', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('LoadProfileView', 'LoadProfile', 'GroupBox', 0, 'Load Profile', -1, 'M'),
    ('LoadProfileView', 'LoadProfile.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('LoadProfileView', 'LoadProfile.Interval', 'NumericTextBox', 2, 'Logging Interval', -1, 'M'),
    ('LoadProfileView', 'LoadProfile.LogPeriod', 'ReadOnlyTextBox', 3, 'Log Period (Days)', -1, 'M'),
    ('MeterLoadProfile', 'LoadProfile', 'GroupBox', 0, 'Load Profile', -1, 'M'),
    ('MeterLoadProfile', 'LoadProfile.Download', 'Button', 1, 'Download...', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.31', 'Load Profile', 'LoadProfileView', '', 'LoadProfileController', 0);
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.30', 'Load Profile', 'MeterLoadProfile', '', 'MeterLoadProfileController');

-- Differential check record (BaslerIXSATROBE111 DiffReportController, a metering screen: its MySettings names are the screen's
-- objects, read from the device when connected, else from the file; 323000003 is the device's active-group flag,
-- 323000001 the record's validity, read with the live values).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES ('DiffValue', 'DiffValue', 'Single', '-100000', '100000', '0.001', 'None', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('DiffCTConnList', 0, '0', 'Wye'), ('DiffCTConnList', 1, '1', 'Delta AB'), ('DiffCTConnList', 2, '2', 'Delta AC'),
    ('DiffTXConnList', 0, '0', 'Wye'), ('DiffTXConnList', 1, '1', 'Delta AB'), ('DiffTXConnList', 2, '2', 'Delta AC'),
    ('DiffYesNoList', 0, '0', 'No'), ('DiffYesNoList', 1, '1', 'Yes'),
    ('DiffABCSwapList', 0, '0', 'A'), ('DiffABCSwapList', 1, '1', 'B'), ('DiffABCSwapList', 2, '2', 'C'),
    ('DiffUnrestrainedList', 0, '0', 'Off'), ('DiffUnrestrainedList', 1, '1', 'On'),
    ('DiffAlarmList', 0, '0', 'Ok'), ('DiffAlarmList', 1, '1', 'Alarm'),
    ('DiffCompAngleList', 0, '0', '0'),
    ('DiffCompAngleList', 1, '1', '30'),
    ('DiffCompAngleList', 2, '2', '60'),
    ('DiffCompAngleList', 3, '3', '90'),
    ('DiffCompAngleList', 4, '4', '120'),
    ('DiffCompAngleList', 5, '5', '150'),
    ('DiffCompAngleList', 6, '6', '180'),
    ('DiffCompAngleList', 7, '7', '210'),
    ('DiffCompAngleList', 8, '8', '240'),
    ('DiffCompAngleList', 9, '9', '270'),
    ('DiffCompAngleList', 10, '10', '300'),
    ('DiffCompAngleList', 11, '11', '330');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DiffReport_____:ProductName', 2, 'DiffReport.ProductName', '323000010', 'Text', 'ProductName', 1, 0, '', 0),
    ('DiffReport_____:TimeStamp', 2, 'DiffReport.TimeStamp', '323000011', 'Text', 'TimeStamp', 1, 0, '', 0),
    ('DiffReport_____:DeviceID', 2, 'DiffReport.DeviceID', '323000012', 'Text', 'DeviceID', 1, 0, '', 0),
    ('DiffReport_____:UserID', 2, 'DiffReport.UserID', '323000013', 'Text', 'UserID', 1, 0, '', 0),
    ('DiffReport_____:StationName', 2, 'DiffReport.StationName', '323000014', 'Text', 'StationName', 1, 0, '', 0),
    ('DiffReport_____:Address', 2, 'DiffReport.Address', '323000015', 'Text', 'Address', 1, 0, '', 0),
    ('DiffReport_____:EthernetAddress', 2, 'DiffReport.EthernetAddress', '323000016', 'Text', 'EthernetAddress', 1, 0, '', 0),
    ('DiffReport_____:SettingsFileName', 2, 'DiffReport.SettingsFileName', '323000017', 'Text', 'SettingsFileName', 1, 0, '', 0),
    ('DiffReport_____:RelayVersion', 2, 'DiffReport.RelayVersion', '323000018', 'Text', 'RelayVersion', 1, 0, '', 0),
    ('DiffReport_____:CT1Connection', 2, 'DiffReport.CT1Connection', '323000019', 'List', 'CT1Connection', 1, 0, 'DiffCTConnList', 0),
    ('DiffReport_____:CT2Connection', 2, 'DiffReport.CT2Connection', '323000020', 'List', 'CT2Connection', 1, 0, 'DiffCTConnList', 0),
    ('DiffReport_____:TX1Connection', 2, 'DiffReport.TX1Connection', '323000021', 'List', 'TX1Connection', 1, 0, 'DiffTXConnList', 0),
    ('DiffReport_____:TX2Connection', 2, 'DiffReport.TX2Connection', '323000022', 'List', 'TX2Connection', 1, 0, 'DiffTXConnList', 0),
    ('DiffReport_____:Grounded1', 2, 'DiffReport.Grounded1', '323000023', 'List', 'Grounded1', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:Grounded2', 2, 'DiffReport.Grounded2', '323000024', 'List', 'Grounded2', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:CircuitType1', 2, 'DiffReport.CircuitType1', '323000025', 'List', 'CircuitType1', 1, 0, '', 0),
    ('DiffReport_____:CircuitType2', 2, 'DiffReport.CircuitType2', '323000026', 'List', 'CircuitType2', 1, 0, '', 0),
    ('DiffReport_____:ABCSwap1', 2, 'DiffReport.ABCSwap1', '323000027', 'List', 'ABCSwap1', 1, 0, 'DiffABCSwapList', 0),
    ('DiffReport_____:ABCSwap2', 2, 'DiffReport.ABCSwap2', '323000028', 'List', 'ABCSwap2', 1, 0, 'DiffABCSwapList', 0),
    ('DiffReport_____:UnrestainedMode', 2, 'DiffReport.UnrestainedMode', '323000029', 'List', 'UnrestainedMode', 1, 0, 'DiffUnrestrainedList', 0),
    ('DiffReport_____:CompAngle1', 2, 'DiffReport.CompAngle1', '323000030', 'List', 'CompAngle1', 1, 0, 'DiffCompAngleList', 0),
    ('DiffReport_____:CompAngle2', 2, 'DiffReport.CompAngle2', '323000031', 'List', 'CompAngle2', 1, 0, 'DiffCompAngleList', 0),
    ('DiffReport_____:CompRotate1', 2, 'DiffReport.CompRotate1', '323000032', 'List', 'CompRotate1', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:CompRotate2', 2, 'DiffReport.CompRotate2', '323000033', 'List', 'CompRotate2', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:CompCkt1_180', 2, 'DiffReport.CompCkt1_180', '323000034', 'List', 'CompCkt1_180', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:CompCkt2_180', 2, 'DiffReport.CompCkt2_180', '323000035', 'List', 'CompCkt2_180', 1, 0, 'DiffYesNoList', 0),
    ('DiffReport_____:RptValid', 2, 'DiffReport.RptValid', '323000001', 'List', 'RptValid', 1, 0, '', 0),
    ('DiffReport_____:AlarmDiffA', 2, 'DiffReport.AlarmDiffA', '323000036', 'List', 'AlarmDiffA', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmDiffB', 2, 'DiffReport.AlarmDiffB', '323000037', 'List', 'AlarmDiffB', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmDiffC', 2, 'DiffReport.AlarmDiffC', '323000038', 'List', 'AlarmDiffC', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmPolarityA', 2, 'DiffReport.AlarmPolarityA', '323000039', 'List', 'AlarmPolarityA', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmPolarityB', 2, 'DiffReport.AlarmPolarityB', '323000040', 'List', 'AlarmPolarityB', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmPolarityC', 2, 'DiffReport.AlarmPolarityC', '323000041', 'List', 'AlarmPolarityC', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmAngleCompA', 2, 'DiffReport.AlarmAngleCompA', '323000042', 'List', 'AlarmAngleCompA', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmAngleCompB', 2, 'DiffReport.AlarmAngleCompB', '323000043', 'List', 'AlarmAngleCompB', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmAngleCompC', 2, 'DiffReport.AlarmAngleCompC', '323000044', 'List', 'AlarmAngleCompC', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmMismatchA', 2, 'DiffReport.AlarmMismatchA', '323000045', 'List', 'AlarmMismatchA', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmMismatchB', 2, 'DiffReport.AlarmMismatchB', '323000046', 'List', 'AlarmMismatchB', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:AlarmMismatchC', 2, 'DiffReport.AlarmMismatchC', '323000047', 'List', 'AlarmMismatchC', 1, 0, 'DiffAlarmList', 0),
    ('DiffReport_____:PhaseCTR1', 2, 'DiffReport.PhaseCTR1', '323000048', 'DiffValue', 'PhaseCTR1', 1, 0, '', 0),
    ('DiffReport_____:PhaseCTR2', 2, 'DiffReport.PhaseCTR2', '323000049', 'DiffValue', 'PhaseCTR2', 1, 0, '', 0),
    ('DiffReport_____:MinPU', 2, 'DiffReport.MinPU', '323000050', 'DiffValue', 'MinPU', 1, 0, '', 0),
    ('DiffReport_____:SecondPU', 2, 'DiffReport.SecondPU', '323000051', 'DiffValue', 'SecondPU', 1, 0, '', 0),
    ('DiffReport_____:Slope1', 2, 'DiffReport.Slope1', '323000052', 'DiffValue', 'Slope1', 1, 0, '', 0),
    ('DiffReport_____:Slope2', 2, 'DiffReport.Slope2', '323000053', 'DiffValue', 'Slope2', 1, 0, '', 0),
    ('DiffReport_____:AlarmSlope', 2, 'DiffReport.AlarmSlope', '323000054', 'DiffValue', 'AlarmSlope', 1, 0, '', 0),
    ('DiffReport_____:UnrestainedValue', 2, 'DiffReport.UnrestainedValue', '323000055', 'DiffValue', 'UnrestainedValue', 1, 0, '', 0),
    ('DiffReport_____:CompTap1', 2, 'DiffReport.CompTap1', '323000056', 'DiffValue', 'CompTap1', 1, 0, '', 0),
    ('DiffReport_____:CompTap2', 2, 'DiffReport.CompTap2', '323000057', 'DiffValue', 'CompTap2', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseAMag', 2, 'DiffReport.MeasCkt1PhaseAMag', '323000058', 'DiffValue', 'MeasCkt1PhaseAMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseAAng', 2, 'DiffReport.MeasCkt1PhaseAAng', '323000059', 'DiffValue', 'MeasCkt1PhaseAAng', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseBMag', 2, 'DiffReport.MeasCkt1PhaseBMag', '323000060', 'DiffValue', 'MeasCkt1PhaseBMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseBAng', 2, 'DiffReport.MeasCkt1PhaseBAng', '323000061', 'DiffValue', 'MeasCkt1PhaseBAng', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseCMag', 2, 'DiffReport.MeasCkt1PhaseCMag', '323000062', 'DiffValue', 'MeasCkt1PhaseCMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt1PhaseCAng', 2, 'DiffReport.MeasCkt1PhaseCAng', '323000063', 'DiffValue', 'MeasCkt1PhaseCAng', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseAMag', 2, 'DiffReport.MeasCkt2PhaseAMag', '323000064', 'DiffValue', 'MeasCkt2PhaseAMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseAAng', 2, 'DiffReport.MeasCkt2PhaseAAng', '323000065', 'DiffValue', 'MeasCkt2PhaseAAng', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseBMag', 2, 'DiffReport.MeasCkt2PhaseBMag', '323000066', 'DiffValue', 'MeasCkt2PhaseBMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseBAng', 2, 'DiffReport.MeasCkt2PhaseBAng', '323000067', 'DiffValue', 'MeasCkt2PhaseBAng', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseCMag', 2, 'DiffReport.MeasCkt2PhaseCMag', '323000068', 'DiffValue', 'MeasCkt2PhaseCMag', 1, 0, '', 0),
    ('DiffReport_____:MeasCkt2PhaseCAng', 2, 'DiffReport.MeasCkt2PhaseCAng', '323000069', 'DiffValue', 'MeasCkt2PhaseCAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseAMag', 2, 'DiffReport.CompCkt1PhaseAMag', '323000070', 'DiffValue', 'CompCkt1PhaseAMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseAAng', 2, 'DiffReport.CompCkt1PhaseAAng', '323000071', 'DiffValue', 'CompCkt1PhaseAAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseBMag', 2, 'DiffReport.CompCkt1PhaseBMag', '323000072', 'DiffValue', 'CompCkt1PhaseBMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseBAng', 2, 'DiffReport.CompCkt1PhaseBAng', '323000073', 'DiffValue', 'CompCkt1PhaseBAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseCMag', 2, 'DiffReport.CompCkt1PhaseCMag', '323000074', 'DiffValue', 'CompCkt1PhaseCMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt1PhaseCAng', 2, 'DiffReport.CompCkt1PhaseCAng', '323000075', 'DiffValue', 'CompCkt1PhaseCAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseAMag', 2, 'DiffReport.CompCkt2PhaseAMag', '323000076', 'DiffValue', 'CompCkt2PhaseAMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseAAng', 2, 'DiffReport.CompCkt2PhaseAAng', '323000077', 'DiffValue', 'CompCkt2PhaseAAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseBMag', 2, 'DiffReport.CompCkt2PhaseBMag', '323000078', 'DiffValue', 'CompCkt2PhaseBMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseBAng', 2, 'DiffReport.CompCkt2PhaseBAng', '323000079', 'DiffValue', 'CompCkt2PhaseBAng', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseCMag', 2, 'DiffReport.CompCkt2PhaseCMag', '323000080', 'DiffValue', 'CompCkt2PhaseCMag', 1, 0, '', 0),
    ('DiffReport_____:CompCkt2PhaseCAng', 2, 'DiffReport.CompCkt2PhaseCAng', '323000081', 'DiffValue', 'CompCkt2PhaseCAng', 1, 0, '', 0),
    ('DiffReport_____:IopA', 2, 'DiffReport.IopA', '323000082', 'DiffValue', 'IopA', 1, 0, '', 0),
    ('DiffReport_____:IopB', 2, 'DiffReport.IopB', '323000083', 'DiffValue', 'IopB', 1, 0, '', 0),
    ('DiffReport_____:IopC', 2, 'DiffReport.IopC', '323000084', 'DiffValue', 'IopC', 1, 0, '', 0),
    ('DiffReport_____:IrA', 2, 'DiffReport.IrA', '323000085', 'DiffValue', 'IrA', 1, 0, '', 0),
    ('DiffReport_____:IrB', 2, 'DiffReport.IrB', '323000086', 'DiffValue', 'IrB', 1, 0, '', 0),
    ('DiffReport_____:IrC', 2, 'DiffReport.IrC', '323000087', 'DiffValue', 'IrC', 1, 0, '', 0),
    ('DiffReport_____:SlopeA1', 2, 'DiffReport.SlopeA1', '323000088', 'DiffValue', 'SlopeA1', 1, 0, '', 0),
    ('DiffReport_____:SlopeB1', 2, 'DiffReport.SlopeB1', '323000089', 'DiffValue', 'SlopeB1', 1, 0, '', 0),
    ('DiffReport_____:SlopeC1', 2, 'DiffReport.SlopeC1', '323000090', 'DiffValue', 'SlopeC1', 1, 0, '', 0),
    ('DiffReport_____:SlopeA2', 2, 'DiffReport.SlopeA2', '323000091', 'DiffValue', 'SlopeA2', 1, 0, '', 0),
    ('DiffReport_____:SlopeB2', 2, 'DiffReport.SlopeB2', '323000092', 'DiffValue', 'SlopeB2', 1, 0, '', 0),
    ('DiffReport_____:SlopeC2', 2, 'DiffReport.SlopeC2', '323000093', 'DiffValue', 'SlopeC2', 1, 0, '', 0),
    ('DiffReport.ActiveGroup', 0, 'DiffReport.ActiveGroup', '323000003', 'List', 'Active Group', 1, 0, '', 0),
    ('DiffReport.Trigger', 0, 'DiffReport.Trigger', '323000000', 'Command', 'Trigger Differential Record', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DiffReport.ActiveGroup', '1'),
    ('DiffReport.ProductName', 'BE1-11'), ('DiffReport.TimeStamp', '12/15/26 02:00:00'), ('DiffReport.DeviceID', 'UNIT1'), ('DiffReport.UserID', 'USER1'),
    ('DiffReport.StationName', 'SUBSTATION 1'), ('DiffReport.Address', '1'), ('DiffReport.EthernetAddress', '1'), ('DiffReport.SettingsFileName', 'BE1-11.bstx'),
    ('DiffReport.RelayVersion', '1.00.00'), ('DiffReport.CT1Connection', '0'), ('DiffReport.CT2Connection', '0'), ('DiffReport.TX1Connection', '0'),
    ('DiffReport.TX2Connection', '0'), ('DiffReport.Grounded1', '0'), ('DiffReport.Grounded2', '0'), ('DiffReport.CircuitType1', '0'),
    ('DiffReport.CircuitType2', '0'), ('DiffReport.ABCSwap1', '0'), ('DiffReport.ABCSwap2', '0'), ('DiffReport.UnrestainedMode', '0'),
    ('DiffReport.CompAngle1', '0'), ('DiffReport.CompAngle2', '0'), ('DiffReport.CompRotate1', '0'), ('DiffReport.CompRotate2', '0'),
    ('DiffReport.CompCkt1_180', '0'), ('DiffReport.CompCkt2_180', '0'), ('DiffReport.RptValid', '1'), ('DiffReport.AlarmDiffA', '0'),
    ('DiffReport.AlarmDiffB', '0'), ('DiffReport.AlarmDiffC', '0'), ('DiffReport.AlarmPolarityA', '0'), ('DiffReport.AlarmPolarityB', '0'),
    ('DiffReport.AlarmPolarityC', '0'), ('DiffReport.AlarmAngleCompA', '0'), ('DiffReport.AlarmAngleCompB', '0'), ('DiffReport.AlarmAngleCompC', '0'),
    ('DiffReport.AlarmMismatchA', '0'), ('DiffReport.AlarmMismatchB', '0'), ('DiffReport.AlarmMismatchC', '0'), ('DiffReport.PhaseCTR1', '120'),
    ('DiffReport.PhaseCTR2', '40'), ('DiffReport.MinPU', '0.35'), ('DiffReport.SecondPU', '1'), ('DiffReport.Slope1', '30'),
    ('DiffReport.Slope2', '60'), ('DiffReport.AlarmSlope', '20'), ('DiffReport.UnrestainedValue', '8'), ('DiffReport.CompTap1', '3.49'),
    ('DiffReport.CompTap2', '2.09'), ('DiffReport.MeasCkt1PhaseAMag', '0'), ('DiffReport.MeasCkt1PhaseAAng', '0'), ('DiffReport.MeasCkt1PhaseBMag', '0'),
    ('DiffReport.MeasCkt1PhaseBAng', '0'), ('DiffReport.MeasCkt1PhaseCMag', '0'), ('DiffReport.MeasCkt1PhaseCAng', '0'), ('DiffReport.MeasCkt2PhaseAMag', '0'),
    ('DiffReport.MeasCkt2PhaseAAng', '0'), ('DiffReport.MeasCkt2PhaseBMag', '0'), ('DiffReport.MeasCkt2PhaseBAng', '0'), ('DiffReport.MeasCkt2PhaseCMag', '0'),
    ('DiffReport.MeasCkt2PhaseCAng', '0'), ('DiffReport.CompCkt1PhaseAMag', '0'), ('DiffReport.CompCkt1PhaseAAng', '0'), ('DiffReport.CompCkt1PhaseBMag', '0'),
    ('DiffReport.CompCkt1PhaseBAng', '0'), ('DiffReport.CompCkt1PhaseCMag', '0'), ('DiffReport.CompCkt1PhaseCAng', '0'), ('DiffReport.CompCkt2PhaseAMag', '0'),
    ('DiffReport.CompCkt2PhaseAAng', '0'), ('DiffReport.CompCkt2PhaseBMag', '0'), ('DiffReport.CompCkt2PhaseBAng', '0'), ('DiffReport.CompCkt2PhaseCMag', '0'),
    ('DiffReport.CompCkt2PhaseCAng', '0'), ('DiffReport.IopA', '0'), ('DiffReport.IopB', '0'), ('DiffReport.IopC', '0'),
    ('DiffReport.IrA', '0'), ('DiffReport.IrB', '0'), ('DiffReport.IrC', '0'), ('DiffReport.SlopeA1', '0'),
    ('DiffReport.SlopeB1', '0'), ('DiffReport.SlopeC1', '0'), ('DiffReport.SlopeA2', '0'), ('DiffReport.SlopeB2', '0'),
    ('DiffReport.SlopeC2', '0');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('DiffReport.RptValid', '0', 1, '0+');

-- Virtual control switches 43 (BaslerIXSATROBE111 _43SetupController: a switch's name and state labels open with its mode; keys 6043nn00x).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_43ModeList', 0, '0', 'Disabled'), ('_43ModeList', 1, '1', 'On/Off/Pulse'), ('_43ModeList', 2, '2', 'On/Off'), ('_43ModeList', 3, '3', 'Off/Momentary On');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_43SetupView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_43SetupView', '_43Group', 'GroupBox', 0, '43 Virtual Switch', -1, 'M', ''),
    ('_43SetupView', '_43Group._43Mode', 'ComboBox', 1, '43 Mode', -1, 'M', ''),
    ('_43SetupView', '_43Group._43NameLabel', 'TextBox', 2, '43 Name', -1, 'M', ''),
    ('_43SetupView', '_43Group._43OffLabel', 'TextBox', 3, '43 Off Label', -1, 'M', ''),
    ('_43SetupView', '_43Group._43OnLabel', 'TextBox', 4, '43 On Label', -1, 'M', ''),
    ('_43SetupView', '_143Group', 'GroupBox', 5, '143 Virtual Switch', -1, 'M', ''),
    ('_43SetupView', '_143Group._143Mode', 'ComboBox', 6, '143 Mode', -1, 'M', ''),
    ('_43SetupView', '_143Group._143NameLabel', 'TextBox', 7, '143 Name', -1, 'M', ''),
    ('_43SetupView', '_143Group._143OffLabel', 'TextBox', 8, '143 Off Label', -1, 'M', ''),
    ('_43SetupView', '_143Group._143OnLabel', 'TextBox', 9, '143 On Label', -1, 'M', ''),
    ('_43SetupView', '_243Group', 'GroupBox', 10, '243 Virtual Switch', -1, 'M', ''),
    ('_43SetupView', '_243Group._243Mode', 'ComboBox', 11, '243 Mode', -1, 'M', ''),
    ('_43SetupView', '_243Group._243NameLabel', 'TextBox', 12, '243 Name', -1, 'M', ''),
    ('_43SetupView', '_243Group._243OffLabel', 'TextBox', 13, '243 Off Label', -1, 'M', ''),
    ('_43SetupView', '_243Group._243OnLabel', 'TextBox', 14, '243 On Label', -1, 'M', ''),
    ('_43SetupView', '_343Group', 'GroupBox', 15, '343 Virtual Switch', -1, 'M', ''),
    ('_43SetupView', '_343Group._343Mode', 'ComboBox', 16, '343 Mode', -1, 'M', ''),
    ('_43SetupView', '_343Group._343NameLabel', 'TextBox', 17, '343 Name', -1, 'M', ''),
    ('_43SetupView', '_343Group._343OffLabel', 'TextBox', 18, '343 Off Label', -1, 'M', ''),
    ('_43SetupView', '_343Group._343OnLabel', 'TextBox', 19, '343 On Label', -1, 'M', ''),
    ('_43SetupView', '_443Group', 'GroupBox', 20, '443 Virtual Switch', -1, 'M', ''),
    ('_43SetupView', '_443Group._443Mode', 'ComboBox', 21, '443 Mode', -1, 'M', ''),
    ('_43SetupView', '_443Group._443NameLabel', 'TextBox', 22, '443 Name', -1, 'M', ''),
    ('_43SetupView', '_443Group._443OffLabel', 'TextBox', 23, '443 Off Label', -1, 'M', ''),
    ('_43SetupView', '_443Group._443OnLabel', 'TextBox', 24, '443 On Label', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_43SetupView___:_43Mode', 2, '_43.Mode', '604301000', 'List', '43 Mode', 1, 6, '_43ModeList', 1),
    ('_43SetupView___:_43NameLabel', 2, '_43.Name', '604301001', 'Text', '43 Name', 1, 6, '', 1),
    ('_43SetupView___:_43OffLabel', 2, '_43.Off', '604301002', 'Text', '43 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_43OnLabel', 2, '_43.On', '604301003', 'Text', '43 On Label', 1, 6, '', 1),
    ('_43SetupView___:_143Mode', 2, '_143.Mode', '604302000', 'List', '143 Mode', 1, 6, '_43ModeList', 1),
    ('_43SetupView___:_143NameLabel', 2, '_143.Name', '604302001', 'Text', '143 Name', 1, 6, '', 1),
    ('_43SetupView___:_143OffLabel', 2, '_143.Off', '604302002', 'Text', '143 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_143OnLabel', 2, '_143.On', '604302003', 'Text', '143 On Label', 1, 6, '', 1),
    ('_43SetupView___:_243Mode', 2, '_243.Mode', '604303000', 'List', '243 Mode', 1, 6, '_43ModeList', 1),
    ('_43SetupView___:_243NameLabel', 2, '_243.Name', '604303001', 'Text', '243 Name', 1, 6, '', 1),
    ('_43SetupView___:_243OffLabel', 2, '_243.Off', '604303002', 'Text', '243 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_243OnLabel', 2, '_243.On', '604303003', 'Text', '243 On Label', 1, 6, '', 1),
    ('_43SetupView___:_343Mode', 2, '_343.Mode', '604304000', 'List', '343 Mode', 1, 6, '_43ModeList', 1),
    ('_43SetupView___:_343NameLabel', 2, '_343.Name', '604304001', 'Text', '343 Name', 1, 6, '', 1),
    ('_43SetupView___:_343OffLabel', 2, '_343.Off', '604304002', 'Text', '343 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_343OnLabel', 2, '_343.On', '604304003', 'Text', '343 On Label', 1, 6, '', 1),
    ('_43SetupView___:_443Mode', 2, '_443.Mode', '604305000', 'List', '443 Mode', 1, 6, '_43ModeList', 1),
    ('_43SetupView___:_443NameLabel', 2, '_443.Name', '604305001', 'Text', '443 Name', 1, 6, '', 1),
    ('_43SetupView___:_443OffLabel', 2, '_443.Off', '604305002', 'Text', '443 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_443OnLabel', 2, '_443.On', '604305003', 'Text', '443 On Label', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_43.Mode', '0'), ('_43.Name', '43 SWITCH'), ('_43.Off', 'OFF'), ('_43.On', 'ON'),
    ('_143.Mode', '0'), ('_143.Name', '143 SWITCH'), ('_143.Off', 'OFF'), ('_143.On', 'ON'),
    ('_243.Mode', '0'), ('_243.Name', '243 SWITCH'), ('_243.Off', 'OFF'), ('_243.On', 'ON'),
    ('_343.Mode', '0'), ('_343.Name', '343 SWITCH'), ('_343.Off', 'OFF'), ('_343.On', 'ON'),
    ('_443.Mode', '0'), ('_443.Name', '443 SWITCH'), ('_443.Off', 'OFF'), ('_443.On', 'ON');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('2.21', 'Virtual Control Switches (43)', '_43SetupView', '_43SetupController', 0);
-- Lockouts 86-1 and 86-2 and the 101 control switch (the control protection summary reads their modes; no screen of the
-- tree shows them): device settings as the 43's, key 6ennnn00x (e = element, nn = its number).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_86View________:86_1GroupMode', 2, '_86_1.Mode', '608601000', 'List', '86-1 Mode', 1, 6, 'OnOffList', 1),
    ('_86View________:86_2GroupMode', 2, '_86_2.Mode', '608602000', 'List', '86-2 Mode', 1, 6, 'OnOffList', 1),
    ('_101View_______:Mode', 2, '_101.Mode', '610101000', 'List', '101 Mode', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_86_1.Mode', '0'), ('_86_2.Mode', '0'), ('_101.Mode', '0');

-- Breaker control and virtual switches (metering: the plug-in's designer _101MeteringView and _43View, _101Controller
-- and _43Controller): select, then operate (101: 1 trip, 2 close; 43: 1 set, 2 reset, 3 pulse), tag and untag
-- (1 informational, 2 blocking), written to the keys AppCommonKeys names (101: 140000k; 43-n: 120nn0k with nn = 0-4;
-- k = 1 operate, 2 untag, 3 tag, 4 select). A screen is live only while its mode, read at connect with the 43s'
-- labels, is on. Its lights are binary points of the live bit field: the 101's trip and close and the tags (each
-- container's LEDs), and each 43's own state (its button's point).
INSERT INTO AllBinaryPoints (BPI, Name, Description, DescriptionID, CategoryName, AttributeNames, IMApplicationField) VALUES
    (53, '_43_1_STATUS', '43 1 STATUS', -1, 'Status', '', ''), (54, '_43_2_STATUS', '43 2 STATUS', -1, 'Status', '', ''),
    (55, '_43_3_STATUS', '43 3 STATUS', -1, 'Status', '', ''), (56, '_43_4_STATUS', '43 4 STATUS', -1, 'Status', '', ''),
    (57, '_43_5_STATUS', '43 5 STATUS', -1, 'Status', '', '');
WITH s(n, sw) AS (VALUES (0, '_43'), (1, '_143'), (2, '_243'), (3, '_343'), (4, '_443'), (-1, '_101')),
     k(k, cmd) AS (VALUES (1, 'Operate'), (2, 'Untag'), (3, 'Tag'), (4, 'Select'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT sw || '.' || cmd, 0, sw || '.' || cmd, CAST(CASE WHEN n < 0 THEN 1400000 ELSE 1200000 + 100 * n END + k AS TEXT), 'Command',
        substr(sw, 2) || ' ' || cmd, 0, 6, '', 0 FROM s, k;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting)
    SELECT '_43View________:ui' || CASE i WHEN 1 THEN '' ELSE i - 1 END || '43Button', 5, 'AllBitsBitmap', '600160007', 'Bitmap',
        '43-' || i, 1, 0, '_43_' || i || '_STATUS', 0 FROM n
    UNION ALL SELECT '_43View________:uiInfoContainer' || i, 5, 'AllBitsBitmap', '600160007', 'Bitmap', '43-' || i || ' Informational Tag', 1, 0, '', 0 FROM n
    UNION ALL SELECT '_43View________:uiBlockContainer' || i, 5, 'AllBitsBitmap', '600160007', 'Bitmap', '43-' || i || ' Blocking Tag', 1, 0, '', 0 FROM n
    UNION ALL VALUES ('_101MeteringVie:_101Container', 5, 'AllBitsBitmap', '600160007', 'Bitmap', '101 Trip/Close Status', 1, 0, '', 0),
        ('_101MeteringVie:uiInfoContainer1', 5, 'AllBitsBitmap', '600160007', 'Bitmap', '101 Informational Tag', 1, 0, '', 0),
        ('_101MeteringVie:uiBlockContainer1', 5, 'AllBitsBitmap', '600160007', 'Bitmap', '101 Blocking Tag', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName = '_101.Mode' OR SettingName GLOB '_[1-4]43.*' OR SettingName GLOB '_43.*';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.27', 'Breaker Control', '_101MeteringView', '', '_101Controller'),
    ('1.28', 'Virtual Switches', '_43View', '', '_43Controller');

-- Modbus register mapping (BaslerIXSATROScreenLibrary ModbusMappingController on BaslerIXSATROMainLibrary ModbusMappingRules, the domain's IModbusMappingApp; the
-- style's communication characters enable it): the registers a user may map (ModbusMappingItems, BaslerIXSATROMainLibrary ModbusCollection)
-- and the 125 poll-block slots from register 9875, each holding the register mapped to it (9874 = free).
CREATE TABLE ModbusMappingItems (ID INTEGER NOT NULL PRIMARY KEY, RegID INTEGER NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, RegSize INTEGER NOT NULL DEFAULT 1, SizeInBytes INTEGER NOT NULL DEFAULT 2, Type TEXT NOT NULL DEFAULT '',
    Category TEXT NOT NULL DEFAULT '', CategoryDesc TEXT NOT NULL DEFAULT '', CategoryDescID INTEGER NOT NULL DEFAULT -1, CCField TEXT NOT NULL DEFAULT '0+',
    SubItems TEXT NOT NULL DEFAULT '');
INSERT INTO ModbusMappingItems (ID, RegID, Name, Description, RegSize, SizeInBytes, Type, Category, CategoryDesc) VALUES
    (1, 40, 'IA', 'Phase A Current', 2, 4, 'Uint32', 'Metering', 'Metering'),
    (2, 42, 'IB', 'Phase B Current', 2, 4, 'Uint32', 'Metering', 'Metering'),
    (3, 44, 'IC', 'Phase C Current', 2, 4, 'Uint32', 'Metering', 'Metering'),
    (4, 60, 'FREQ', 'Frequency', 1, 2, 'Uint16', 'Metering', 'Metering');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('ModbusRegister', 'ModbusRegister', 'UINT16', '0', '65535', '1', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ModbusMappingsTable1.000', 2, 'ModbusMappingsTable1.000', '604400000', 'ModbusRegister', 'Modbus Register 9875', 1, 6, '', 0),
    ('ModbusMappingsTable1.001', 2, 'ModbusMappingsTable1.001', '604400001', 'ModbusRegister', 'Modbus Register 9876', 1, 6, '', 0),
    ('ModbusMappingsTable1.002', 2, 'ModbusMappingsTable1.002', '604400002', 'ModbusRegister', 'Modbus Register 9877', 1, 6, '', 0),
    ('ModbusMappingsTable1.003', 2, 'ModbusMappingsTable1.003', '604400003', 'ModbusRegister', 'Modbus Register 9878', 1, 6, '', 0),
    ('ModbusMappingsTable1.004', 2, 'ModbusMappingsTable1.004', '604400004', 'ModbusRegister', 'Modbus Register 9879', 1, 6, '', 0),
    ('ModbusMappingsTable1.005', 2, 'ModbusMappingsTable1.005', '604400005', 'ModbusRegister', 'Modbus Register 9880', 1, 6, '', 0),
    ('ModbusMappingsTable1.006', 2, 'ModbusMappingsTable1.006', '604400006', 'ModbusRegister', 'Modbus Register 9881', 1, 6, '', 0),
    ('ModbusMappingsTable1.007', 2, 'ModbusMappingsTable1.007', '604400007', 'ModbusRegister', 'Modbus Register 9882', 1, 6, '', 0),
    ('ModbusMappingsTable1.008', 2, 'ModbusMappingsTable1.008', '604400008', 'ModbusRegister', 'Modbus Register 9883', 1, 6, '', 0),
    ('ModbusMappingsTable1.009', 2, 'ModbusMappingsTable1.009', '604400009', 'ModbusRegister', 'Modbus Register 9884', 1, 6, '', 0),
    ('ModbusMappingsTable1.010', 2, 'ModbusMappingsTable1.010', '604400010', 'ModbusRegister', 'Modbus Register 9885', 1, 6, '', 0),
    ('ModbusMappingsTable1.011', 2, 'ModbusMappingsTable1.011', '604400011', 'ModbusRegister', 'Modbus Register 9886', 1, 6, '', 0),
    ('ModbusMappingsTable1.012', 2, 'ModbusMappingsTable1.012', '604400012', 'ModbusRegister', 'Modbus Register 9887', 1, 6, '', 0),
    ('ModbusMappingsTable1.013', 2, 'ModbusMappingsTable1.013', '604400013', 'ModbusRegister', 'Modbus Register 9888', 1, 6, '', 0),
    ('ModbusMappingsTable1.014', 2, 'ModbusMappingsTable1.014', '604400014', 'ModbusRegister', 'Modbus Register 9889', 1, 6, '', 0),
    ('ModbusMappingsTable1.015', 2, 'ModbusMappingsTable1.015', '604400015', 'ModbusRegister', 'Modbus Register 9890', 1, 6, '', 0),
    ('ModbusMappingsTable1.016', 2, 'ModbusMappingsTable1.016', '604400016', 'ModbusRegister', 'Modbus Register 9891', 1, 6, '', 0),
    ('ModbusMappingsTable1.017', 2, 'ModbusMappingsTable1.017', '604400017', 'ModbusRegister', 'Modbus Register 9892', 1, 6, '', 0),
    ('ModbusMappingsTable1.018', 2, 'ModbusMappingsTable1.018', '604400018', 'ModbusRegister', 'Modbus Register 9893', 1, 6, '', 0),
    ('ModbusMappingsTable1.019', 2, 'ModbusMappingsTable1.019', '604400019', 'ModbusRegister', 'Modbus Register 9894', 1, 6, '', 0),
    ('ModbusMappingsTable1.020', 2, 'ModbusMappingsTable1.020', '604400020', 'ModbusRegister', 'Modbus Register 9895', 1, 6, '', 0),
    ('ModbusMappingsTable1.021', 2, 'ModbusMappingsTable1.021', '604400021', 'ModbusRegister', 'Modbus Register 9896', 1, 6, '', 0),
    ('ModbusMappingsTable1.022', 2, 'ModbusMappingsTable1.022', '604400022', 'ModbusRegister', 'Modbus Register 9897', 1, 6, '', 0),
    ('ModbusMappingsTable1.023', 2, 'ModbusMappingsTable1.023', '604400023', 'ModbusRegister', 'Modbus Register 9898', 1, 6, '', 0),
    ('ModbusMappingsTable1.024', 2, 'ModbusMappingsTable1.024', '604400024', 'ModbusRegister', 'Modbus Register 9899', 1, 6, '', 0),
    ('ModbusMappingsTable1.025', 2, 'ModbusMappingsTable1.025', '604400025', 'ModbusRegister', 'Modbus Register 9900', 1, 6, '', 0),
    ('ModbusMappingsTable1.026', 2, 'ModbusMappingsTable1.026', '604400026', 'ModbusRegister', 'Modbus Register 9901', 1, 6, '', 0),
    ('ModbusMappingsTable1.027', 2, 'ModbusMappingsTable1.027', '604400027', 'ModbusRegister', 'Modbus Register 9902', 1, 6, '', 0),
    ('ModbusMappingsTable1.028', 2, 'ModbusMappingsTable1.028', '604400028', 'ModbusRegister', 'Modbus Register 9903', 1, 6, '', 0),
    ('ModbusMappingsTable1.029', 2, 'ModbusMappingsTable1.029', '604400029', 'ModbusRegister', 'Modbus Register 9904', 1, 6, '', 0),
    ('ModbusMappingsTable1.030', 2, 'ModbusMappingsTable1.030', '604400030', 'ModbusRegister', 'Modbus Register 9905', 1, 6, '', 0),
    ('ModbusMappingsTable1.031', 2, 'ModbusMappingsTable1.031', '604400031', 'ModbusRegister', 'Modbus Register 9906', 1, 6, '', 0),
    ('ModbusMappingsTable1.032', 2, 'ModbusMappingsTable1.032', '604400032', 'ModbusRegister', 'Modbus Register 9907', 1, 6, '', 0),
    ('ModbusMappingsTable1.033', 2, 'ModbusMappingsTable1.033', '604400033', 'ModbusRegister', 'Modbus Register 9908', 1, 6, '', 0),
    ('ModbusMappingsTable1.034', 2, 'ModbusMappingsTable1.034', '604400034', 'ModbusRegister', 'Modbus Register 9909', 1, 6, '', 0),
    ('ModbusMappingsTable1.035', 2, 'ModbusMappingsTable1.035', '604400035', 'ModbusRegister', 'Modbus Register 9910', 1, 6, '', 0),
    ('ModbusMappingsTable1.036', 2, 'ModbusMappingsTable1.036', '604400036', 'ModbusRegister', 'Modbus Register 9911', 1, 6, '', 0),
    ('ModbusMappingsTable1.037', 2, 'ModbusMappingsTable1.037', '604400037', 'ModbusRegister', 'Modbus Register 9912', 1, 6, '', 0),
    ('ModbusMappingsTable1.038', 2, 'ModbusMappingsTable1.038', '604400038', 'ModbusRegister', 'Modbus Register 9913', 1, 6, '', 0),
    ('ModbusMappingsTable1.039', 2, 'ModbusMappingsTable1.039', '604400039', 'ModbusRegister', 'Modbus Register 9914', 1, 6, '', 0),
    ('ModbusMappingsTable1.040', 2, 'ModbusMappingsTable1.040', '604400040', 'ModbusRegister', 'Modbus Register 9915', 1, 6, '', 0),
    ('ModbusMappingsTable1.041', 2, 'ModbusMappingsTable1.041', '604400041', 'ModbusRegister', 'Modbus Register 9916', 1, 6, '', 0),
    ('ModbusMappingsTable1.042', 2, 'ModbusMappingsTable1.042', '604400042', 'ModbusRegister', 'Modbus Register 9917', 1, 6, '', 0),
    ('ModbusMappingsTable1.043', 2, 'ModbusMappingsTable1.043', '604400043', 'ModbusRegister', 'Modbus Register 9918', 1, 6, '', 0),
    ('ModbusMappingsTable1.044', 2, 'ModbusMappingsTable1.044', '604400044', 'ModbusRegister', 'Modbus Register 9919', 1, 6, '', 0),
    ('ModbusMappingsTable1.045', 2, 'ModbusMappingsTable1.045', '604400045', 'ModbusRegister', 'Modbus Register 9920', 1, 6, '', 0),
    ('ModbusMappingsTable1.046', 2, 'ModbusMappingsTable1.046', '604400046', 'ModbusRegister', 'Modbus Register 9921', 1, 6, '', 0),
    ('ModbusMappingsTable1.047', 2, 'ModbusMappingsTable1.047', '604400047', 'ModbusRegister', 'Modbus Register 9922', 1, 6, '', 0),
    ('ModbusMappingsTable1.048', 2, 'ModbusMappingsTable1.048', '604400048', 'ModbusRegister', 'Modbus Register 9923', 1, 6, '', 0),
    ('ModbusMappingsTable1.049', 2, 'ModbusMappingsTable1.049', '604400049', 'ModbusRegister', 'Modbus Register 9924', 1, 6, '', 0),
    ('ModbusMappingsTable1.050', 2, 'ModbusMappingsTable1.050', '604400050', 'ModbusRegister', 'Modbus Register 9925', 1, 6, '', 0),
    ('ModbusMappingsTable1.051', 2, 'ModbusMappingsTable1.051', '604400051', 'ModbusRegister', 'Modbus Register 9926', 1, 6, '', 0),
    ('ModbusMappingsTable1.052', 2, 'ModbusMappingsTable1.052', '604400052', 'ModbusRegister', 'Modbus Register 9927', 1, 6, '', 0),
    ('ModbusMappingsTable1.053', 2, 'ModbusMappingsTable1.053', '604400053', 'ModbusRegister', 'Modbus Register 9928', 1, 6, '', 0),
    ('ModbusMappingsTable1.054', 2, 'ModbusMappingsTable1.054', '604400054', 'ModbusRegister', 'Modbus Register 9929', 1, 6, '', 0),
    ('ModbusMappingsTable1.055', 2, 'ModbusMappingsTable1.055', '604400055', 'ModbusRegister', 'Modbus Register 9930', 1, 6, '', 0),
    ('ModbusMappingsTable1.056', 2, 'ModbusMappingsTable1.056', '604400056', 'ModbusRegister', 'Modbus Register 9931', 1, 6, '', 0),
    ('ModbusMappingsTable1.057', 2, 'ModbusMappingsTable1.057', '604400057', 'ModbusRegister', 'Modbus Register 9932', 1, 6, '', 0),
    ('ModbusMappingsTable1.058', 2, 'ModbusMappingsTable1.058', '604400058', 'ModbusRegister', 'Modbus Register 9933', 1, 6, '', 0),
    ('ModbusMappingsTable1.059', 2, 'ModbusMappingsTable1.059', '604400059', 'ModbusRegister', 'Modbus Register 9934', 1, 6, '', 0),
    ('ModbusMappingsTable1.060', 2, 'ModbusMappingsTable1.060', '604400060', 'ModbusRegister', 'Modbus Register 9935', 1, 6, '', 0),
    ('ModbusMappingsTable1.061', 2, 'ModbusMappingsTable1.061', '604400061', 'ModbusRegister', 'Modbus Register 9936', 1, 6, '', 0),
    ('ModbusMappingsTable1.062', 2, 'ModbusMappingsTable1.062', '604400062', 'ModbusRegister', 'Modbus Register 9937', 1, 6, '', 0),
    ('ModbusMappingsTable1.063', 2, 'ModbusMappingsTable1.063', '604400063', 'ModbusRegister', 'Modbus Register 9938', 1, 6, '', 0),
    ('ModbusMappingsTable1.064', 2, 'ModbusMappingsTable1.064', '604400064', 'ModbusRegister', 'Modbus Register 9939', 1, 6, '', 0),
    ('ModbusMappingsTable1.065', 2, 'ModbusMappingsTable1.065', '604400065', 'ModbusRegister', 'Modbus Register 9940', 1, 6, '', 0),
    ('ModbusMappingsTable1.066', 2, 'ModbusMappingsTable1.066', '604400066', 'ModbusRegister', 'Modbus Register 9941', 1, 6, '', 0),
    ('ModbusMappingsTable1.067', 2, 'ModbusMappingsTable1.067', '604400067', 'ModbusRegister', 'Modbus Register 9942', 1, 6, '', 0),
    ('ModbusMappingsTable1.068', 2, 'ModbusMappingsTable1.068', '604400068', 'ModbusRegister', 'Modbus Register 9943', 1, 6, '', 0),
    ('ModbusMappingsTable1.069', 2, 'ModbusMappingsTable1.069', '604400069', 'ModbusRegister', 'Modbus Register 9944', 1, 6, '', 0),
    ('ModbusMappingsTable1.070', 2, 'ModbusMappingsTable1.070', '604400070', 'ModbusRegister', 'Modbus Register 9945', 1, 6, '', 0),
    ('ModbusMappingsTable1.071', 2, 'ModbusMappingsTable1.071', '604400071', 'ModbusRegister', 'Modbus Register 9946', 1, 6, '', 0),
    ('ModbusMappingsTable1.072', 2, 'ModbusMappingsTable1.072', '604400072', 'ModbusRegister', 'Modbus Register 9947', 1, 6, '', 0),
    ('ModbusMappingsTable1.073', 2, 'ModbusMappingsTable1.073', '604400073', 'ModbusRegister', 'Modbus Register 9948', 1, 6, '', 0),
    ('ModbusMappingsTable1.074', 2, 'ModbusMappingsTable1.074', '604400074', 'ModbusRegister', 'Modbus Register 9949', 1, 6, '', 0),
    ('ModbusMappingsTable1.075', 2, 'ModbusMappingsTable1.075', '604400075', 'ModbusRegister', 'Modbus Register 9950', 1, 6, '', 0),
    ('ModbusMappingsTable1.076', 2, 'ModbusMappingsTable1.076', '604400076', 'ModbusRegister', 'Modbus Register 9951', 1, 6, '', 0),
    ('ModbusMappingsTable1.077', 2, 'ModbusMappingsTable1.077', '604400077', 'ModbusRegister', 'Modbus Register 9952', 1, 6, '', 0),
    ('ModbusMappingsTable1.078', 2, 'ModbusMappingsTable1.078', '604400078', 'ModbusRegister', 'Modbus Register 9953', 1, 6, '', 0),
    ('ModbusMappingsTable1.079', 2, 'ModbusMappingsTable1.079', '604400079', 'ModbusRegister', 'Modbus Register 9954', 1, 6, '', 0),
    ('ModbusMappingsTable1.080', 2, 'ModbusMappingsTable1.080', '604400080', 'ModbusRegister', 'Modbus Register 9955', 1, 6, '', 0),
    ('ModbusMappingsTable1.081', 2, 'ModbusMappingsTable1.081', '604400081', 'ModbusRegister', 'Modbus Register 9956', 1, 6, '', 0),
    ('ModbusMappingsTable1.082', 2, 'ModbusMappingsTable1.082', '604400082', 'ModbusRegister', 'Modbus Register 9957', 1, 6, '', 0),
    ('ModbusMappingsTable1.083', 2, 'ModbusMappingsTable1.083', '604400083', 'ModbusRegister', 'Modbus Register 9958', 1, 6, '', 0),
    ('ModbusMappingsTable1.084', 2, 'ModbusMappingsTable1.084', '604400084', 'ModbusRegister', 'Modbus Register 9959', 1, 6, '', 0),
    ('ModbusMappingsTable1.085', 2, 'ModbusMappingsTable1.085', '604400085', 'ModbusRegister', 'Modbus Register 9960', 1, 6, '', 0),
    ('ModbusMappingsTable1.086', 2, 'ModbusMappingsTable1.086', '604400086', 'ModbusRegister', 'Modbus Register 9961', 1, 6, '', 0),
    ('ModbusMappingsTable1.087', 2, 'ModbusMappingsTable1.087', '604400087', 'ModbusRegister', 'Modbus Register 9962', 1, 6, '', 0),
    ('ModbusMappingsTable1.088', 2, 'ModbusMappingsTable1.088', '604400088', 'ModbusRegister', 'Modbus Register 9963', 1, 6, '', 0),
    ('ModbusMappingsTable1.089', 2, 'ModbusMappingsTable1.089', '604400089', 'ModbusRegister', 'Modbus Register 9964', 1, 6, '', 0),
    ('ModbusMappingsTable1.090', 2, 'ModbusMappingsTable1.090', '604400090', 'ModbusRegister', 'Modbus Register 9965', 1, 6, '', 0),
    ('ModbusMappingsTable1.091', 2, 'ModbusMappingsTable1.091', '604400091', 'ModbusRegister', 'Modbus Register 9966', 1, 6, '', 0),
    ('ModbusMappingsTable1.092', 2, 'ModbusMappingsTable1.092', '604400092', 'ModbusRegister', 'Modbus Register 9967', 1, 6, '', 0),
    ('ModbusMappingsTable1.093', 2, 'ModbusMappingsTable1.093', '604400093', 'ModbusRegister', 'Modbus Register 9968', 1, 6, '', 0),
    ('ModbusMappingsTable1.094', 2, 'ModbusMappingsTable1.094', '604400094', 'ModbusRegister', 'Modbus Register 9969', 1, 6, '', 0),
    ('ModbusMappingsTable1.095', 2, 'ModbusMappingsTable1.095', '604400095', 'ModbusRegister', 'Modbus Register 9970', 1, 6, '', 0),
    ('ModbusMappingsTable1.096', 2, 'ModbusMappingsTable1.096', '604400096', 'ModbusRegister', 'Modbus Register 9971', 1, 6, '', 0),
    ('ModbusMappingsTable1.097', 2, 'ModbusMappingsTable1.097', '604400097', 'ModbusRegister', 'Modbus Register 9972', 1, 6, '', 0),
    ('ModbusMappingsTable1.098', 2, 'ModbusMappingsTable1.098', '604400098', 'ModbusRegister', 'Modbus Register 9973', 1, 6, '', 0),
    ('ModbusMappingsTable1.099', 2, 'ModbusMappingsTable1.099', '604400099', 'ModbusRegister', 'Modbus Register 9974', 1, 6, '', 0),
    ('ModbusMappingsTable1.100', 2, 'ModbusMappingsTable1.100', '604400100', 'ModbusRegister', 'Modbus Register 9975', 1, 6, '', 0),
    ('ModbusMappingsTable1.101', 2, 'ModbusMappingsTable1.101', '604400101', 'ModbusRegister', 'Modbus Register 9976', 1, 6, '', 0),
    ('ModbusMappingsTable1.102', 2, 'ModbusMappingsTable1.102', '604400102', 'ModbusRegister', 'Modbus Register 9977', 1, 6, '', 0),
    ('ModbusMappingsTable1.103', 2, 'ModbusMappingsTable1.103', '604400103', 'ModbusRegister', 'Modbus Register 9978', 1, 6, '', 0),
    ('ModbusMappingsTable1.104', 2, 'ModbusMappingsTable1.104', '604400104', 'ModbusRegister', 'Modbus Register 9979', 1, 6, '', 0),
    ('ModbusMappingsTable1.105', 2, 'ModbusMappingsTable1.105', '604400105', 'ModbusRegister', 'Modbus Register 9980', 1, 6, '', 0),
    ('ModbusMappingsTable1.106', 2, 'ModbusMappingsTable1.106', '604400106', 'ModbusRegister', 'Modbus Register 9981', 1, 6, '', 0),
    ('ModbusMappingsTable1.107', 2, 'ModbusMappingsTable1.107', '604400107', 'ModbusRegister', 'Modbus Register 9982', 1, 6, '', 0),
    ('ModbusMappingsTable1.108', 2, 'ModbusMappingsTable1.108', '604400108', 'ModbusRegister', 'Modbus Register 9983', 1, 6, '', 0),
    ('ModbusMappingsTable1.109', 2, 'ModbusMappingsTable1.109', '604400109', 'ModbusRegister', 'Modbus Register 9984', 1, 6, '', 0),
    ('ModbusMappingsTable1.110', 2, 'ModbusMappingsTable1.110', '604400110', 'ModbusRegister', 'Modbus Register 9985', 1, 6, '', 0),
    ('ModbusMappingsTable1.111', 2, 'ModbusMappingsTable1.111', '604400111', 'ModbusRegister', 'Modbus Register 9986', 1, 6, '', 0),
    ('ModbusMappingsTable1.112', 2, 'ModbusMappingsTable1.112', '604400112', 'ModbusRegister', 'Modbus Register 9987', 1, 6, '', 0),
    ('ModbusMappingsTable1.113', 2, 'ModbusMappingsTable1.113', '604400113', 'ModbusRegister', 'Modbus Register 9988', 1, 6, '', 0),
    ('ModbusMappingsTable1.114', 2, 'ModbusMappingsTable1.114', '604400114', 'ModbusRegister', 'Modbus Register 9989', 1, 6, '', 0),
    ('ModbusMappingsTable1.115', 2, 'ModbusMappingsTable1.115', '604400115', 'ModbusRegister', 'Modbus Register 9990', 1, 6, '', 0),
    ('ModbusMappingsTable1.116', 2, 'ModbusMappingsTable1.116', '604400116', 'ModbusRegister', 'Modbus Register 9991', 1, 6, '', 0),
    ('ModbusMappingsTable1.117', 2, 'ModbusMappingsTable1.117', '604400117', 'ModbusRegister', 'Modbus Register 9992', 1, 6, '', 0),
    ('ModbusMappingsTable1.118', 2, 'ModbusMappingsTable1.118', '604400118', 'ModbusRegister', 'Modbus Register 9993', 1, 6, '', 0),
    ('ModbusMappingsTable1.119', 2, 'ModbusMappingsTable1.119', '604400119', 'ModbusRegister', 'Modbus Register 9994', 1, 6, '', 0),
    ('ModbusMappingsTable1.120', 2, 'ModbusMappingsTable1.120', '604400120', 'ModbusRegister', 'Modbus Register 9995', 1, 6, '', 0),
    ('ModbusMappingsTable1.121', 2, 'ModbusMappingsTable1.121', '604400121', 'ModbusRegister', 'Modbus Register 9996', 1, 6, '', 0),
    ('ModbusMappingsTable1.122', 2, 'ModbusMappingsTable1.122', '604400122', 'ModbusRegister', 'Modbus Register 9997', 1, 6, '', 0),
    ('ModbusMappingsTable1.123', 2, 'ModbusMappingsTable1.123', '604400123', 'ModbusRegister', 'Modbus Register 9998', 1, 6, '', 0),
    ('ModbusMappingsTable1.124', 2, 'ModbusMappingsTable1.124', '604400124', 'ModbusRegister', 'Modbus Register 9999', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('ModbusMappingsTable1.000', '9874'), ('ModbusMappingsTable1.001', '9874'), ('ModbusMappingsTable1.002', '9874'), ('ModbusMappingsTable1.003', '9874'), ('ModbusMappingsTable1.004', '9874'),
    ('ModbusMappingsTable1.005', '9874'), ('ModbusMappingsTable1.006', '9874'), ('ModbusMappingsTable1.007', '9874'), ('ModbusMappingsTable1.008', '9874'), ('ModbusMappingsTable1.009', '9874'),
    ('ModbusMappingsTable1.010', '9874'), ('ModbusMappingsTable1.011', '9874'), ('ModbusMappingsTable1.012', '9874'), ('ModbusMappingsTable1.013', '9874'), ('ModbusMappingsTable1.014', '9874'),
    ('ModbusMappingsTable1.015', '9874'), ('ModbusMappingsTable1.016', '9874'), ('ModbusMappingsTable1.017', '9874'), ('ModbusMappingsTable1.018', '9874'), ('ModbusMappingsTable1.019', '9874'),
    ('ModbusMappingsTable1.020', '9874'), ('ModbusMappingsTable1.021', '9874'), ('ModbusMappingsTable1.022', '9874'), ('ModbusMappingsTable1.023', '9874'), ('ModbusMappingsTable1.024', '9874'),
    ('ModbusMappingsTable1.025', '9874'), ('ModbusMappingsTable1.026', '9874'), ('ModbusMappingsTable1.027', '9874'), ('ModbusMappingsTable1.028', '9874'), ('ModbusMappingsTable1.029', '9874'),
    ('ModbusMappingsTable1.030', '9874'), ('ModbusMappingsTable1.031', '9874'), ('ModbusMappingsTable1.032', '9874'), ('ModbusMappingsTable1.033', '9874'), ('ModbusMappingsTable1.034', '9874'),
    ('ModbusMappingsTable1.035', '9874'), ('ModbusMappingsTable1.036', '9874'), ('ModbusMappingsTable1.037', '9874'), ('ModbusMappingsTable1.038', '9874'), ('ModbusMappingsTable1.039', '9874'),
    ('ModbusMappingsTable1.040', '9874'), ('ModbusMappingsTable1.041', '9874'), ('ModbusMappingsTable1.042', '9874'), ('ModbusMappingsTable1.043', '9874'), ('ModbusMappingsTable1.044', '9874'),
    ('ModbusMappingsTable1.045', '9874'), ('ModbusMappingsTable1.046', '9874'), ('ModbusMappingsTable1.047', '9874'), ('ModbusMappingsTable1.048', '9874'), ('ModbusMappingsTable1.049', '9874'),
    ('ModbusMappingsTable1.050', '9874'), ('ModbusMappingsTable1.051', '9874'), ('ModbusMappingsTable1.052', '9874'), ('ModbusMappingsTable1.053', '9874'), ('ModbusMappingsTable1.054', '9874'),
    ('ModbusMappingsTable1.055', '9874'), ('ModbusMappingsTable1.056', '9874'), ('ModbusMappingsTable1.057', '9874'), ('ModbusMappingsTable1.058', '9874'), ('ModbusMappingsTable1.059', '9874'),
    ('ModbusMappingsTable1.060', '9874'), ('ModbusMappingsTable1.061', '9874'), ('ModbusMappingsTable1.062', '9874'), ('ModbusMappingsTable1.063', '9874'), ('ModbusMappingsTable1.064', '9874'),
    ('ModbusMappingsTable1.065', '9874'), ('ModbusMappingsTable1.066', '9874'), ('ModbusMappingsTable1.067', '9874'), ('ModbusMappingsTable1.068', '9874'), ('ModbusMappingsTable1.069', '9874'),
    ('ModbusMappingsTable1.070', '9874'), ('ModbusMappingsTable1.071', '9874'), ('ModbusMappingsTable1.072', '9874'), ('ModbusMappingsTable1.073', '9874'), ('ModbusMappingsTable1.074', '9874'),
    ('ModbusMappingsTable1.075', '9874'), ('ModbusMappingsTable1.076', '9874'), ('ModbusMappingsTable1.077', '9874'), ('ModbusMappingsTable1.078', '9874'), ('ModbusMappingsTable1.079', '9874'),
    ('ModbusMappingsTable1.080', '9874'), ('ModbusMappingsTable1.081', '9874'), ('ModbusMappingsTable1.082', '9874'), ('ModbusMappingsTable1.083', '9874'), ('ModbusMappingsTable1.084', '9874'),
    ('ModbusMappingsTable1.085', '9874'), ('ModbusMappingsTable1.086', '9874'), ('ModbusMappingsTable1.087', '9874'), ('ModbusMappingsTable1.088', '9874'), ('ModbusMappingsTable1.089', '9874'),
    ('ModbusMappingsTable1.090', '9874'), ('ModbusMappingsTable1.091', '9874'), ('ModbusMappingsTable1.092', '9874'), ('ModbusMappingsTable1.093', '9874'), ('ModbusMappingsTable1.094', '9874'),
    ('ModbusMappingsTable1.095', '9874'), ('ModbusMappingsTable1.096', '9874'), ('ModbusMappingsTable1.097', '9874'), ('ModbusMappingsTable1.098', '9874'), ('ModbusMappingsTable1.099', '9874'),
    ('ModbusMappingsTable1.100', '9874'), ('ModbusMappingsTable1.101', '9874'), ('ModbusMappingsTable1.102', '9874'), ('ModbusMappingsTable1.103', '9874'), ('ModbusMappingsTable1.104', '9874'),
    ('ModbusMappingsTable1.105', '9874'), ('ModbusMappingsTable1.106', '9874'), ('ModbusMappingsTable1.107', '9874'), ('ModbusMappingsTable1.108', '9874'), ('ModbusMappingsTable1.109', '9874'),
    ('ModbusMappingsTable1.110', '9874'), ('ModbusMappingsTable1.111', '9874'), ('ModbusMappingsTable1.112', '9874'), ('ModbusMappingsTable1.113', '9874'), ('ModbusMappingsTable1.114', '9874'),
    ('ModbusMappingsTable1.115', '9874'), ('ModbusMappingsTable1.116', '9874'), ('ModbusMappingsTable1.117', '9874'), ('ModbusMappingsTable1.118', '9874'), ('ModbusMappingsTable1.119', '9874'),
    ('ModbusMappingsTable1.120', '9874'), ('ModbusMappingsTable1.121', '9874'), ('ModbusMappingsTable1.122', '9874'), ('ModbusMappingsTable1.123', '9874'), ('ModbusMappingsTable1.124', '9874');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1.8', 'Modbus Mapping', 'MappingView', 'ModbusMappingController', 0);

-- Loss of excitation 40Q (BaslerIXSATROBE111 _40QController on BaslerIXSATROScreenLibrary ProtectionController: the element's settings open with its mode; group settings, key G + 1300xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_40QModeList', 0, '0', 'Disabled'),
    ('_40QModeList', 1, '1', 'Enabled');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_40QView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_40QView', 'GroupBox', 'GroupBox', 0, '40Q Element', -1, 'M', ''),
    ('_40QView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_40QView', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_40QView', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_40QView_______:Mode', 3, '_40Q.Mode.Group#', '11300000,21300000,31300000,41300000', 'List', 'Mode', 1, 6, '_40QModeList', 1),
    ('_40QView_______:Pickup', 3, '_40Q.Pickup.Group#', '11300001,21300001,31300001,41300001', 'Power', 'Pickup', 1, 6, '', 1),
    ('_40QView_______:TimeDelay', 3, '_40Q.TimeDelay.Group#', '11300002,21300002,31300002,41300002', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_40Q.Mode.Group0', '0'), ('_40Q.Mode.Group1', '0'), ('_40Q.Mode.Group2', '0'), ('_40Q.Mode.Group3', '0'),
    ('_40Q.Pickup.Group0', '1000'), ('_40Q.Pickup.Group1', '1000'), ('_40Q.Pickup.Group2', '1000'), ('_40Q.Pickup.Group3', '1000'),
    ('_40Q.TimeDelay.Group0', '500'), ('_40Q.TimeDelay.Group1', '500'), ('_40Q.TimeDelay.Group2', '500'), ('_40Q.TimeDelay.Group3', '500');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.22', 'Loss of Excitation (40Q)', '_40QView', '', '_40QController', 1);

-- Vector shift 78V (BaslerIXSATROBE111 _78VController on BaslerIXSATROScreenLibrary ProtectionController: the element's settings open with its mode; group settings, key G + 1400xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_78VModeList', 0, '0', 'Disabled'),
    ('_78VModeList', 1, '1', 'Enabled');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_78VView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_78VView', 'GroupBox', 'GroupBox', 0, '78V Element', -1, 'M', ''),
    ('_78VView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_78VView', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup Angle', -1, 'M', ''),
    ('_78VView', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_78VView_______:Mode', 3, '_78V.Mode.Group#', '11400000,21400000,31400000,41400000', 'List', 'Mode', 1, 6, '_78VModeList', 1),
    ('_78VView_______:Pickup', 3, '_78V.Pickup.Group#', '11400001,21400001,31400001,41400001', 'Angle', 'Pickup Angle', 1, 6, '', 1),
    ('_78VView_______:TimeDelay', 3, '_78V.TimeDelay.Group#', '11400002,21400002,31400002,41400002', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_78V.Mode.Group0', '0'), ('_78V.Mode.Group1', '0'), ('_78V.Mode.Group2', '0'), ('_78V.Mode.Group3', '0'),
    ('_78V.Pickup.Group0', '10'), ('_78V.Pickup.Group1', '10'), ('_78V.Pickup.Group2', '10'), ('_78V.Pickup.Group3', '10'),
    ('_78V.TimeDelay.Group0', '0'), ('_78V.TimeDelay.Group1', '0'), ('_78V.TimeDelay.Group2', '0'), ('_78V.TimeDelay.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.23', 'Vector Shift (78V)', '_78VView', '', '_78VController', 1);

-- Motor starts 66 (BaslerIXSATROBE111 _66Controller on BaslerIXSATROScreenLibrary ProtectionController: the starts, the period and the time between starts open with its mode; group settings, key G + 1500xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_66ModeList', 0, '0', 'Disabled'),
    ('_66ModeList', 1, '1', 'Enabled');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_66View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_66View', 'GroupBox', 'GroupBox', 0, '66 Element', -1, 'M', ''),
    ('_66View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_66View', 'GroupBox.MaxStarts', 'NumericTextBox', 2, 'Maximum Starts', -1, 'M', ''),
    ('_66View', 'GroupBox.TimePeriod', 'NumericTextBox', 3, 'Time Period', -1, 'M', ''),
    ('_66View', 'GroupBox.TimeBetweenStarts', 'NumericTextBox', 4, 'Time Between Starts', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_66View________:Mode', 3, '_66.Mode.Group#', '11500000,21500000,31500000,41500000', 'List', 'Mode', 1, 6, '_66ModeList', 1),
    ('_66View________:MaxStarts', 3, '_66.MaxStarts.Group#', '11500001,21500001,31500001,41500001', 'Count', 'Maximum Starts', 1, 6, '', 1),
    ('_66View________:TimePeriod', 3, '_66.TimePeriod.Group#', '11500002,21500002,31500002,41500002', 'Minutes', 'Time Period', 1, 6, '', 1),
    ('_66View________:TimeBetweenStarts', 3, '_66.TimeBetweenStarts.Group#', '11500003,21500003,31500003,41500003', 'Minutes', 'Time Between Starts', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_66.Mode.Group0', '0'), ('_66.Mode.Group1', '0'), ('_66.Mode.Group2', '0'), ('_66.Mode.Group3', '0'),
    ('_66.MaxStarts.Group0', '2'), ('_66.MaxStarts.Group1', '2'), ('_66.MaxStarts.Group2', '2'), ('_66.MaxStarts.Group3', '2'),
    ('_66.TimePeriod.Group0', '60'), ('_66.TimePeriod.Group1', '60'), ('_66.TimePeriod.Group2', '60'), ('_66.TimePeriod.Group3', '60'),
    ('_66.TimeBetweenStarts.Group0', '10'), ('_66.TimeBetweenStarts.Group1', '10'), ('_66.TimeBetweenStarts.Group2', '10'), ('_66.TimeBetweenStarts.Group3', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.24', 'Motor Starts (66)', '_66View', '', '_66Controller', 1);

-- Motor records (BaslerIXSATROBE111 MotorDataRecordingController on BaslerIXSATROScreenLibrary FaultRecordingController with MotorRecordProcessor: the list,
-- the selected record's values at the domain's IMotorReportApp keys (their wire types there), its oscillography set).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES ('MotorRecordSingle', 'MotorRecordSingle', 'Single', '-1000000', '1000000', '0.01', 'None', 'None'),
    ('MotorRecordSeconds', 'MotorRecordSeconds', 'UINT16', '0', '59', '1', 'None', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MotorReportReadAll', 0, 'MotorReportReadAll', '401300001', 'File', 'All Motor Records', 1, 0, '', 0),
    ('MotorReportReadNew', 0, 'MotorReportReadNew', '401300002', 'File', 'New Motor Records', 1, 0, '', 0),
    ('MotorReportReadLatestFaultID', 0, 'MotorReportReadLatestFaultID', '401300004', 'Count', 'Latest Motor Record', 1, 0, '', 0),
    ('MotorReportSelection', 0, 'MotorReportSelection', '401300005', 'Count', 'Motor Record Selection', 1, 1, '', 0),
    ('MotorReportReset', 0, 'MotorReportReset', '401300006', 'Command', 'Reset Motor Records', 1, 6, '', 0),
    ('MotorDataReadConfig', 0, 'MotorDataReadConfig', '401300007', 'File', 'Motor Record CFG', 1, 0, '', 0),
    ('MotorDataReadData', 0, 'MotorDataReadData', '401300008', 'File', 'Motor Record DAT', 1, 0, '', 0),
    ('MotorRecord.StationID', 0, 'MotorRecord.StationID', '341000009', 'MotorRecordSingle', 'Motor Record StationID', 1, 0, '', 0),
    ('MotorRecord.DeviceID', 0, 'MotorRecord.DeviceID', '341000010', 'MotorRecordSingle', 'Motor Record DeviceID', 1, 0, '', 0),
    ('MotorRecord.UserID', 0, 'MotorRecord.UserID', '341000011', 'MotorRecordSingle', 'Motor Record UserID', 1, 0, '', 0),
    ('MotorRecord.StartTime', 0, 'MotorRecord.StartTime', '341000022', 'MotorRecordSingle', 'Motor Record StartTime', 1, 0, '', 0),
    ('MotorRecord.StartNumber', 0, 'MotorRecord.StartNumber', '341000006', 'List', 'Motor Record StartNumber', 1, 0, '', 0),
    ('MotorRecord.DurationMin', 0, 'MotorRecord.DurationMin', '341000033', 'Minutes', 'Motor Record DurationMin', 1, 0, '', 0),
    ('MotorRecord.DurationSec', 0, 'MotorRecord.DurationSec', '341000034', 'MotorRecordSeconds', 'Motor Record DurationSec', 1, 0, '', 0),
    ('MotorRecord.MaxCurrent', 0, 'MotorRecord.MaxCurrent', '341000024', 'Count', 'Motor Record MaxCurrent', 1, 0, '', 0),
    ('MotorRecord.MinVoltage', 0, 'MotorRecord.MinVoltage', '341000025', 'Count', 'Motor Record MinVoltage', 1, 0, '', 0),
    ('MotorRecord.MaxThermalCapacity', 0, 'MotorRecord.MaxThermalCapacity', '341000028', 'Count', 'Motor Record MaxThermalCapacity', 1, 0, '', 0),
    ('MotorRecord.MaxRTD1', 0, 'MotorRecord.MaxRTD1', '341000029', 'Count', 'Motor Record MaxRTD1', 1, 0, '', 0),
    ('MotorRecord.MaxRTD2', 0, 'MotorRecord.MaxRTD2', '341000030', 'Count', 'Motor Record MaxRTD2', 1, 0, '', 0),
    ('MotorRecord.MaxRTD3', 0, 'MotorRecord.MaxRTD3', '341000031', 'Count', 'Motor Record MaxRTD3', 1, 0, '', 0),
    ('MotorRecord.MaxRTD4', 0, 'MotorRecord.MaxRTD4', '341000032', 'Count', 'Motor Record MaxRTD4', 1, 0, '', 0),
    ('MotorRecord.MaxCurrentTime', 0, 'MotorRecord.MaxCurrentTime', '341000035', 'MotorRecordSingle', 'Motor Record MaxCurrentTime', 1, 0, '', 0),
    ('MotorRecord.MinVoltageTime', 0, 'MotorRecord.MinVoltageTime', '341000036', 'MotorRecordSingle', 'Motor Record MinVoltageTime', 1, 0, '', 0),
    ('MotorRecord.MaxThermalCapacityTime', 0, 'MotorRecord.MaxThermalCapacityTime', '341000037', 'MotorRecordSingle', 'Motor Record MaxThermalCapacityTime', 1, 0, '', 0),
    ('MotorRecord.MaxRTD1Time', 0, 'MotorRecord.MaxRTD1Time', '341000038', 'MotorRecordSingle', 'Motor Record MaxRTD1Time', 1, 0, '', 0),
    ('MotorRecord.MaxRTD2Time', 0, 'MotorRecord.MaxRTD2Time', '341000039', 'MotorRecordSingle', 'Motor Record MaxRTD2Time', 1, 0, '', 0),
    ('MotorRecord.MaxRTD3Time', 0, 'MotorRecord.MaxRTD3Time', '341000040', 'MotorRecordSingle', 'Motor Record MaxRTD3Time', 1, 0, '', 0),
    ('MotorRecord.MaxRTD4Time', 0, 'MotorRecord.MaxRTD4Time', '341000041', 'MotorRecordSingle', 'Motor Record MaxRTD4Time', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('MotorRecord.StationID', '0'), ('MotorRecord.DeviceID', '0'), ('MotorRecord.UserID', '0'), ('MotorRecord.StartTime', '0'),
    ('MotorRecord.StartNumber', '0'), ('MotorRecord.DurationMin', '0'), ('MotorRecord.DurationSec', '0'), ('MotorRecord.MaxCurrent', '0'),
    ('MotorRecord.MinVoltage', '0'), ('MotorRecord.MaxThermalCapacity', '0'), ('MotorRecord.MaxRTD1', '0'), ('MotorRecord.MaxRTD2', '0'),
    ('MotorRecord.MaxRTD3', '0'), ('MotorRecord.MaxRTD4', '0'), ('MotorRecord.MaxCurrentTime', '0'), ('MotorRecord.MinVoltageTime', '0'),
    ('MotorRecord.MaxThermalCapacityTime', '0'), ('MotorRecord.MaxRTD1Time', '0'), ('MotorRecord.MaxRTD2Time', '0'), ('MotorRecord.MaxRTD3Time', '0'),
    ('MotorRecord.MaxRTD4Time', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.5', 'Motor Records', 'FaultRecordingView', 'MotorDataRecordingController');

-- RTD thermal 49RTD (BaslerIXSATROBE111 _49RTDController on BaslerIXSATROScreenLibrary ProtectionController: Over shuts the under pickup, Under the over pickup;
-- the RTD block choices are rebuilt on each refresh; group settings, key G + 1600xxx).
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('DegreesC', 'C', 'C');
INSERT INTO Strings (Name, English) VALUES ('C', 'C');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Temperature', 'Temperature', 'Single', '-50', '250', '1', 'DegreesC');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_49RTDModeList', 0, '0', 'Disabled'),
    ('_49RTDModeList', 1, '1', 'Over'),
    ('_49RTDModeList', 2, '2', 'Under'),
    ('_49RTDModeList', 3, '3', 'Over/Under'),
    ('_49RTDBlockList', 0, '0', 'RTD Block 1'),
    ('_49RTDBlockList', 1, '1', 'RTD Block 2');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_49RTDView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_49RTDView', 'GroupBox', 'GroupBox', 0, '49RTD Element', -1, 'M', ''),
    ('_49RTDView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_49RTDView', 'GroupBox.RTDConfigBlock', 'ComboBox', 2, 'RTD Block', -1, 'M', ''),
    ('_49RTDView', 'GroupBox.Pickup', 'NumericTextBox', 3, 'Over Pickup', -1, 'M', ''),
    ('_49RTDView', 'GroupBox.UnderPickup', 'NumericTextBox', 4, 'Under Pickup', -1, 'M', ''),
    ('_49RTDView', 'GroupBox.TimeDelay', 'NumericTextBox', 5, 'Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_49RTDView_____1:Mode', 3, '_49RTD1.Mode.Group#', '11600000,21600000,31600000,41600000', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____1:RTDConfigBlock', 3, '_49RTD1.RTDConfigBlock.Group#', '11600001,21600001,31600001,41600001', 'List', 'RTD Block', 1, 6, '_49RTDBlockList', 1),
    ('_49RTDView_____1:Pickup', 3, '_49RTD1.Pickup.Group#', '11600002,21600002,31600002,41600002', 'Temperature', 'Over Pickup', 1, 6, '', 1),
    ('_49RTDView_____1:UnderPickup', 3, '_49RTD1.UnderPickup.Group#', '11600003,21600003,31600003,41600003', 'Temperature', 'Under Pickup', 1, 6, '', 1),
    ('_49RTDView_____1:TimeDelay', 3, '_49RTD1.TimeDelay.Group#', '11600004,21600004,31600004,41600004', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_49RTD1.Mode.Group0', '0'), ('_49RTD1.Mode.Group1', '0'), ('_49RTD1.Mode.Group2', '0'), ('_49RTD1.Mode.Group3', '0'),
    ('_49RTD1.RTDConfigBlock.Group0', '0'), ('_49RTD1.RTDConfigBlock.Group1', '0'), ('_49RTD1.RTDConfigBlock.Group2', '0'), ('_49RTD1.RTDConfigBlock.Group3', '0'),
    ('_49RTD1.Pickup.Group0', '100'), ('_49RTD1.Pickup.Group1', '100'), ('_49RTD1.Pickup.Group2', '100'), ('_49RTD1.Pickup.Group3', '100'),
    ('_49RTD1.UnderPickup.Group0', '0'), ('_49RTD1.UnderPickup.Group1', '0'), ('_49RTD1.UnderPickup.Group2', '0'), ('_49RTD1.UnderPickup.Group3', '0'),
    ('_49RTD1.TimeDelay.Group0', '0'), ('_49RTD1.TimeDelay.Group1', '0'), ('_49RTD1.TimeDelay.Group2', '0'), ('_49RTD1.TimeDelay.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.25', 'RTD Thermal (49RTD-1)', '_49RTDView', '1', '_49RTDController', 1);
-- 49RTD-1 to 49RTD-14 as the summaries name them (RTD1-RTD9, RTDA-RTDE): their modes, 49RTD-1's the screen's, element
-- n's keys 100 x (n - 1) after 49RTD-1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_49RTDView_____RTD1:Mode', 3, '_49RTD1.Mode.Group#', '11600000,21600000,31600000,41600000', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD2:Mode', 3, '_49RTD2.Mode.Group#', '11600100,21600100,31600100,41600100', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD3:Mode', 3, '_49RTD3.Mode.Group#', '11600200,21600200,31600200,41600200', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD4:Mode', 3, '_49RTD4.Mode.Group#', '11600300,21600300,31600300,41600300', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD5:Mode', 3, '_49RTD5.Mode.Group#', '11600400,21600400,31600400,41600400', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD6:Mode', 3, '_49RTD6.Mode.Group#', '11600500,21600500,31600500,41600500', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD7:Mode', 3, '_49RTD7.Mode.Group#', '11600600,21600600,31600600,41600600', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD8:Mode', 3, '_49RTD8.Mode.Group#', '11600700,21600700,31600700,41600700', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTD9:Mode', 3, '_49RTD9.Mode.Group#', '11600800,21600800,31600800,41600800', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTDA:Mode', 3, '_49RTD10.Mode.Group#', '11600900,21600900,31600900,41600900', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTDB:Mode', 3, '_49RTD11.Mode.Group#', '11601000,21601000,31601000,41601000', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTDC:Mode', 3, '_49RTD12.Mode.Group#', '11601100,21601100,31601100,41601100', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTDD:Mode', 3, '_49RTD13.Mode.Group#', '11601200,21601200,31601200,41601200', 'List', 'Mode', 1, 6, '_49RTDModeList', 1),
    ('_49RTDView_____RTDE:Mode', 3, '_49RTD14.Mode.Group#', '11601300,21601300,31601300,41601300', 'List', 'Mode', 1, 6, '_49RTDModeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_49RTD2.Mode.Group0', '0'), ('_49RTD2.Mode.Group1', '0'), ('_49RTD2.Mode.Group2', '0'), ('_49RTD2.Mode.Group3', '0'),
    ('_49RTD3.Mode.Group0', '0'), ('_49RTD3.Mode.Group1', '0'), ('_49RTD3.Mode.Group2', '0'), ('_49RTD3.Mode.Group3', '0'),
    ('_49RTD4.Mode.Group0', '0'), ('_49RTD4.Mode.Group1', '0'), ('_49RTD4.Mode.Group2', '0'), ('_49RTD4.Mode.Group3', '0'),
    ('_49RTD5.Mode.Group0', '0'), ('_49RTD5.Mode.Group1', '0'), ('_49RTD5.Mode.Group2', '0'), ('_49RTD5.Mode.Group3', '0'),
    ('_49RTD6.Mode.Group0', '0'), ('_49RTD6.Mode.Group1', '0'), ('_49RTD6.Mode.Group2', '0'), ('_49RTD6.Mode.Group3', '0'),
    ('_49RTD7.Mode.Group0', '0'), ('_49RTD7.Mode.Group1', '0'), ('_49RTD7.Mode.Group2', '0'), ('_49RTD7.Mode.Group3', '0'),
    ('_49RTD8.Mode.Group0', '0'), ('_49RTD8.Mode.Group1', '0'), ('_49RTD8.Mode.Group2', '0'), ('_49RTD8.Mode.Group3', '0'),
    ('_49RTD9.Mode.Group0', '0'), ('_49RTD9.Mode.Group1', '0'), ('_49RTD9.Mode.Group2', '0'), ('_49RTD9.Mode.Group3', '0'),
    ('_49RTD10.Mode.Group0', '0'), ('_49RTD10.Mode.Group1', '0'), ('_49RTD10.Mode.Group2', '0'), ('_49RTD10.Mode.Group3', '0'),
    ('_49RTD11.Mode.Group0', '0'), ('_49RTD11.Mode.Group1', '0'), ('_49RTD11.Mode.Group2', '0'), ('_49RTD11.Mode.Group3', '0'),
    ('_49RTD12.Mode.Group0', '0'), ('_49RTD12.Mode.Group1', '0'), ('_49RTD12.Mode.Group2', '0'), ('_49RTD12.Mode.Group3', '0'),
    ('_49RTD13.Mode.Group0', '0'), ('_49RTD13.Mode.Group1', '0'), ('_49RTD13.Mode.Group2', '0'), ('_49RTD13.Mode.Group3', '0'),
    ('_49RTD14.Mode.Group0', '0'), ('_49RTD14.Mode.Group1', '0'), ('_49RTD14.Mode.Group2', '0'), ('_49RTD14.Mode.Group3', '0');

-- Motor configuration (BaslerIXSATROBE111 MotorConfigController: the second nominal current opens only with two CT sets, the aux
-- voltage is named by the aux VT connection; device settings, key 5000002xx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MotorConfigView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('MotorConfigView', 'GroupBox', 'GroupBox', 0, 'Motor Configuration', -1, 'M', ''),
    ('MotorConfigView', 'GroupBox.FullLoadAmps', 'NumericTextBox', 1, 'Full Load Amps', -1, 'M', ''),
    ('MotorConfigView', 'GroupBox.NomPhaseCurrent2', 'NumericTextBox', 2, 'Nominal Phase Current 2', -1, 'M', ''),
    ('MotorConfigView', 'GroupBox.NomPhaseVoltage', 'NumericTextBox', 3, 'Nominal Phase Voltage', -1, 'M', ''),
    ('MotorConfigView', 'GroupBox.NomAuxVoltage', 'NumericTextBox', 4, 'Nominal Aux Voltage', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MotorConfigView:FullLoadAmps', 2, 'MotorConfig.FullLoadAmps', '500000200', 'Current', 'Full Load Amps', 1, 6, '', 1),
    ('MotorConfigView:NomPhaseCurrent2', 2, 'MotorConfig.NomPhaseCurrent2', '500000201', 'Current', 'Nominal Phase Current 2', 1, 6, '', 1),
    ('MotorConfigView:NomPhaseVoltage', 2, 'MotorConfig.NomPhaseVoltage', '500000202', 'Voltage', 'Nominal Phase Voltage', 1, 6, '', 1),
    ('MotorConfigView:NomAuxVoltage', 2, 'MotorConfig.NomAuxVoltage', '500000203', 'Voltage', 'Nominal Aux Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('MotorConfig.FullLoadAmps', '5'), ('MotorConfig.NomPhaseCurrent2', '5'), ('MotorConfig.NomPhaseVoltage', '120'), ('MotorConfig.NomAuxVoltage', '120');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.9', 'Motor Configuration', 'MotorConfigView', '', 'MotorConfigController', 0);

-- Motor restart (BaslerIXSATROBE111 MotorRestartController: the group box shows no caption; device settings, key 5000002xx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('MotorRestartInhibitList', 0, '0', 'Disabled'),
    ('MotorRestartInhibitList', 1, '1', 'Enabled');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MotorRestartView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('MotorRestartView', 'MotorGroup', 'GroupBox', 0, 'Motor Restart', -1, 'M', ''),
    ('MotorRestartView', 'MotorGroup.RestartInhibit', 'ComboBox', 1, 'Restart Inhibit', -1, 'M', ''),
    ('MotorRestartView', 'MotorGroup.InhibitTime', 'NumericTextBox', 2, 'Inhibit Time', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MotorRestartVie:RestartInhibit', 2, 'MotorRestart.RestartInhibit', '500000210', 'List', 'Restart Inhibit', 1, 6, 'MotorRestartInhibitList', 1),
    ('MotorRestartVie:InhibitTime', 2, 'MotorRestart.InhibitTime', '500000211', 'Minutes', 'Inhibit Time', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('MotorRestart.RestartInhibit', '0'), ('MotorRestart.InhibitTime', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.10', 'Motor Restart', 'MotorRestartView', '', 'MotorRestartController', 0);

-- Incomplete sequence 48 (BaslerIXSATROBE111 _48Controller on BaslerIXSATROScreenLibrary ProtectionController: the delay opens with the mode; group settings, key G + 1700xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_48View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_48View', 'GroupBox', 'GroupBox', 0, '48 Element', -1, 'M', ''),
    ('_48View', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_48View', 'GroupBox.TimeDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_48View________:Mode', 3, '_48.Mode.Group#', '11700000,21700000,31700000,41700000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_48View________:TimeDelay', 3, '_48.TimeDelay.Group#', '11700001,21700001,31700001,41700001', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_48.Mode.Group0', '0'), ('_48.Mode.Group1', '0'), ('_48.Mode.Group2', '0'), ('_48.Mode.Group3', '0'),
    ('_48.TimeDelay.Group0', '10000'), ('_48.TimeDelay.Group1', '10000'), ('_48.TimeDelay.Group2', '10000'), ('_48.TimeDelay.Group3', '10000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.26', 'Incomplete Sequence (48)', '_48View', '', '_48Controller', 1);

-- Transformer through fault 51TF (BaslerIXSATROBE111 _51TFController: three threshold/N/K pieces of the time curve K/(M-1)^N drawn log-log beside them while enabled; a curve setting tagged PLOT51TFGRAPH redraws it; group settings, key G + 1800xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_51TFView', '', 2, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_51TFView', 'GroupBox', 'GroupBox', 0, '51TF Element', -1, 'M', ''),
    ('_51TFView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_51TFView', 'GroupBox.Source', 'ComboBox', 2, 'Source', -1, 'M', ''),
    ('_51TFView', 'GroupBox.BaseCurrent', 'NumericTextBox', 3, 'Base Current', -1, 'M', ''),
    ('_51TFView', 'CurveGroup1', 'GroupBox', 4, 'Curve 1', -1, 'M', ''),
    ('_51TFView', 'CurveGroup1._51TFCurveGroup1Threshold', 'NumericTextBox', 5, 'Threshold', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup1._51TFCurveGroup1NConstant', 'NumericTextBox', 6, 'N', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup1._51TFCurveGroup1KConstant', 'NumericTextBox', 7, 'K', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup2', 'GroupBox', 8, 'Curve 2', -1, 'M', ''),
    ('_51TFView', 'CurveGroup2._51TFCurveGroup2Threshold', 'NumericTextBox', 9, 'Threshold', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup2._51TFCurveGroup2NConstant', 'NumericTextBox', 10, 'N', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup2._51TFCurveGroup2KConstant', 'NumericTextBox', 11, 'K', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup3', 'GroupBox', 12, 'Curve 3', -1, 'M', ''),
    ('_51TFView', 'CurveGroup3._51TFCurveGroup3Threshold', 'NumericTextBox', 13, 'Threshold', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup3._51TFCurveGroup3NConstant', 'NumericTextBox', 14, 'N', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'CurveGroup3._51TFCurveGroup3KConstant', 'NumericTextBox', 15, 'K', -1, 'M', 'Tag=PLOT51TFGRAPH'),
    ('_51TFView', 'ZedGraph', 'ZedGraph', 16, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_51TFView______:Mode', 3, '_51TF.Mode.Group#', '11800000,21800000,31800000,41800000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_51TFView______:Source', 3, '_51TF.Source.Group#', '11800001,21800001,31800001,41800001', 'List', 'Source', 1, 6, 'BusCTList', 1),
    ('_51TFView______:BaseCurrent', 3, '_51TF.BaseCurrent.Group#', '11800002,21800002,31800002,41800002', 'Current', 'Base Current', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup1Threshold', 3, '_51TF.CurveGroup1Threshold.Group#', '11800003,21800003,31800003,41800003', 'Number', 'Curve 1 Threshold', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup1NConstant', 3, '_51TF.CurveGroup1NConstant.Group#', '11800004,21800004,31800004,41800004', 'Number', 'Curve 1 N', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup1KConstant', 3, '_51TF.CurveGroup1KConstant.Group#', '11800005,21800005,31800005,41800005', 'Number', 'Curve 1 K', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup2Threshold', 3, '_51TF.CurveGroup2Threshold.Group#', '11800006,21800006,31800006,41800006', 'Number', 'Curve 2 Threshold', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup2NConstant', 3, '_51TF.CurveGroup2NConstant.Group#', '11800007,21800007,31800007,41800007', 'Number', 'Curve 2 N', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup2KConstant', 3, '_51TF.CurveGroup2KConstant.Group#', '11800008,21800008,31800008,41800008', 'Number', 'Curve 2 K', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup3Threshold', 3, '_51TF.CurveGroup3Threshold.Group#', '11800009,21800009,31800009,41800009', 'Number', 'Curve 3 Threshold', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup3NConstant', 3, '_51TF.CurveGroup3NConstant.Group#', '11800010,21800010,31800010,41800010', 'Number', 'Curve 3 N', 1, 6, '', 1),
    ('_51TFView______:_51TFCurveGroup3KConstant', 3, '_51TF.CurveGroup3KConstant.Group#', '11800011,21800011,31800011,41800011', 'Number', 'Curve 3 K', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_51TF.Mode.Group0', '0'), ('_51TF.Mode.Group1', '0'), ('_51TF.Mode.Group2', '0'), ('_51TF.Mode.Group3', '0'),
    ('_51TF.Source.Group0', '0'), ('_51TF.Source.Group1', '0'), ('_51TF.Source.Group2', '0'), ('_51TF.Source.Group3', '0'),
    ('_51TF.BaseCurrent.Group0', '5'), ('_51TF.BaseCurrent.Group1', '5'), ('_51TF.BaseCurrent.Group2', '5'), ('_51TF.BaseCurrent.Group3', '5'),
    ('_51TF.CurveGroup1Threshold.Group0', '2'), ('_51TF.CurveGroup1Threshold.Group1', '2'), ('_51TF.CurveGroup1Threshold.Group2', '2'), ('_51TF.CurveGroup1Threshold.Group3', '2'),
    ('_51TF.CurveGroup1NConstant.Group0', '2'), ('_51TF.CurveGroup1NConstant.Group1', '2'), ('_51TF.CurveGroup1NConstant.Group2', '2'), ('_51TF.CurveGroup1NConstant.Group3', '2'),
    ('_51TF.CurveGroup1KConstant.Group0', '1000'), ('_51TF.CurveGroup1KConstant.Group1', '1000'), ('_51TF.CurveGroup1KConstant.Group2', '1000'), ('_51TF.CurveGroup1KConstant.Group3', '1000'),
    ('_51TF.CurveGroup2Threshold.Group0', '10'), ('_51TF.CurveGroup2Threshold.Group1', '10'), ('_51TF.CurveGroup2Threshold.Group2', '10'), ('_51TF.CurveGroup2Threshold.Group3', '10'),
    ('_51TF.CurveGroup2NConstant.Group0', '1'), ('_51TF.CurveGroup2NConstant.Group1', '1'), ('_51TF.CurveGroup2NConstant.Group2', '1'), ('_51TF.CurveGroup2NConstant.Group3', '1'),
    ('_51TF.CurveGroup2KConstant.Group0', '100'), ('_51TF.CurveGroup2KConstant.Group1', '100'), ('_51TF.CurveGroup2KConstant.Group2', '100'), ('_51TF.CurveGroup2KConstant.Group3', '100'),
    ('_51TF.CurveGroup3Threshold.Group0', '0'), ('_51TF.CurveGroup3Threshold.Group1', '0'), ('_51TF.CurveGroup3Threshold.Group2', '0'), ('_51TF.CurveGroup3Threshold.Group3', '0'),
    ('_51TF.CurveGroup3NConstant.Group0', '1'), ('_51TF.CurveGroup3NConstant.Group1', '1'), ('_51TF.CurveGroup3NConstant.Group2', '1'), ('_51TF.CurveGroup3NConstant.Group3', '1'),
    ('_51TF.CurveGroup3KConstant.Group0', '1'), ('_51TF.CurveGroup3KConstant.Group1', '1'), ('_51TF.CurveGroup3KConstant.Group2', '1'), ('_51TF.CurveGroup3KConstant.Group3', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.27', 'Through Fault (51TF)', '_51TFView', '', '_51TFController', 1);

-- Motor thermal curve 49TC (BaslerIXSATROBE111 _49TCController: the standard curve's time dial or the IEC curves' settings open with the mode, RTD biasing with a remote RTD module, the curve drawn beside from the motor's full load amps and service factor; group settings named <element>.<setting>.Group<n> as its MySettings reads them, key G + 1900xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_49TCModeList', 0, '0', 'Disabled'),
    ('_49TCModeList', 1, '1', 'Standard Curve'),
    ('_49TCModeList', 2, '2', 'IEC Curve'),
    ('_49TCModeList', 3, '3', 'User Curve'),
    ('RTDSourceList', 0, '0', 'Remote Module 1'),
    ('RTDSourceList', 1, '1', 'Remote Module 2');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_49TCView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_49TCView', 'GroupBox', 'GroupBox', 0, '49TC Element', -1, 'M', ''),
    ('_49TCView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_49TCView', 'GroupBox.Overload', 'NumericTextBox', 2, 'Overload Scaler', -1, 'M', ''),
    ('_49TCView', 'GroupBox.StandardCurveTD', 'NumericTextBox', 3, 'Standard Curve Time Dial', -1, 'M', ''),
    ('_49TCView', 'GroupBox.IECTimeConstant', 'NumericTextBox', 4, 'IEC Time Constant', -1, 'M', ''),
    ('_49TCView', 'GroupBox.IECHotCurveCurrent', 'NumericTextBox', 5, 'IEC Hot Curve Current', -1, 'M', ''),
    ('_49TCView', 'GroupBox.IECHotStartTC', 'NumericTextBox', 6, 'IEC Hot Start Time Constant', -1, 'M', ''),
    ('_49TCView', 'GroupBox.RTDBiasing', 'ComboBox', 7, 'RTD Biasing', -1, 'M', ''),
    ('_49TCView', 'GroupBox.RTDSource', 'ComboBox', 8, 'RTD Source', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_49TCView______:Mode', 3, '_49TC.Mode.Group#', '11900000,21900000,31900000,41900000', 'List', 'Mode', 1, 6, '_49TCModeList', 1),
    ('_49TCView______:Overload', 3, '_49TC.Overload.Group#', '11900001,21900001,31900001,41900001', 'Number', 'Overload Scaler', 1, 6, '', 1),
    ('_49TCView______:StandardCurveTD', 3, '_49TC.StandardCurveTD.Group#', '11900002,21900002,31900002,41900002', 'Number', 'Standard Curve Time Dial', 1, 6, '', 1),
    ('_49TCView______:IECTimeConstant', 3, '_49TC.IEC_TimeConst.Group#', '11900003,21900003,31900003,41900003', 'Number', 'IEC Time Constant', 1, 6, '', 1),
    ('_49TCView______:IECHotCurveCurrent', 3, '_49TC.HotCurveCurrent.Group#', '11900004,21900004,31900004,41900004', 'Number', 'IEC Hot Curve Current', 1, 6, '', 1),
    ('_49TCView______:IECHotStartTC', 3, '_49TC.HotStartTC.Group#', '11900005,21900005,31900005,41900005', 'Number', 'IEC Hot Start Time Constant', 1, 6, '', 1),
    ('_49TCView______:RTDBiasing', 3, '_49TC.RTDBiasing.Group#', '11900006,21900006,31900006,41900006', 'List', 'RTD Biasing', 1, 6, 'OnOffList', 1),
    ('_49TCView______:RTDSource', 3, '_49TC.RTDSource.Group#', '11900007,21900007,31900007,41900007', 'List', 'RTD Source', 1, 6, 'RTDSourceList', 1),
    ('MotorConfig.ServiceFactor', 2, 'MotorConfig.ServiceFactor', '500000204', 'Number', 'Service Factor', 1, 6, '', 1),
    ('ThermalTableCurveConfig1.CurveBVoltage', 2, 'ThermalTableCurveConfig1.CurveBVoltage', '500000205', 'Number', 'Curve B Voltage', 1, 6, '', 1),
    ('ThermalTableCurveConfig1.CurveCVoltage', 2, 'ThermalTableCurveConfig1.CurveCVoltage', '500000206', 'Number', 'Curve C Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_49TC.Mode.Group0', '0'), ('_49TC.Mode.Group1', '0'), ('_49TC.Mode.Group2', '0'), ('_49TC.Mode.Group3', '0'),
    ('_49TC.Overload.Group0', '1.05'), ('_49TC.Overload.Group1', '1.05'), ('_49TC.Overload.Group2', '1.05'), ('_49TC.Overload.Group3', '1.05'),
    ('_49TC.StandardCurveTD.Group0', '1'), ('_49TC.StandardCurveTD.Group1', '1'), ('_49TC.StandardCurveTD.Group2', '1'), ('_49TC.StandardCurveTD.Group3', '1'),
    ('_49TC.IEC_TimeConst.Group0', '10'), ('_49TC.IEC_TimeConst.Group1', '10'), ('_49TC.IEC_TimeConst.Group2', '10'), ('_49TC.IEC_TimeConst.Group3', '10'),
    ('_49TC.HotCurveCurrent.Group0', '4'), ('_49TC.HotCurveCurrent.Group1', '4'), ('_49TC.HotCurveCurrent.Group2', '4'), ('_49TC.HotCurveCurrent.Group3', '4'),
    ('_49TC.HotStartTC.Group0', '10'), ('_49TC.HotStartTC.Group1', '10'), ('_49TC.HotStartTC.Group2', '10'), ('_49TC.HotStartTC.Group3', '10'),
    ('_49TC.RTDBiasing.Group0', '0'), ('_49TC.RTDBiasing.Group1', '0'), ('_49TC.RTDBiasing.Group2', '0'), ('_49TC.RTDBiasing.Group3', '0'),
    ('_49TC.RTDSource.Group0', '0'), ('_49TC.RTDSource.Group1', '0'), ('_49TC.RTDSource.Group2', '0'), ('_49TC.RTDSource.Group3', '0'),
    ('MotorConfig.ServiceFactor', '1.15'), ('ThermalTableCurveConfig1.CurveBVoltage', '0'), ('ThermalTableCurveConfig1.CurveCVoltage', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.28', 'Thermal Curve (49TC)', '_49TCView', '', '_49TCController', 1);

-- Remote RTD/analog module setup (BaslerIXSATROBE111 RemoteModulesSetupController: a module's communication type and RS-485 address open
-- while it is enabled; device settings, module 1 in 6006000xx, module 2 in 6006010xx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('RemoteModuleCommList', 0, '0', 'Ethernet'),
    ('RemoteModuleCommList', 1, '1', 'RS-485'),
    ('AnalogInputTypeList', 0, '0', 'Voltage'),
    ('AnalogInputTypeList', 1, '1', 'Current');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Address', 'Address', 'Byte', '1', '247', '1', 'None', ''),
    ('AnalogVolts', 'AnalogVolts', 'Single', '-10', '10', '0.01', 'Volts', 'Volts'),
    ('AnalogMilliamps', 'AnalogMilliamps', 'Single', '4', '20', '0.01', 'None', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteModulesSetupView', '', 1, 1, 0),
    ('RemAnalogInputsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemoteModulesSetupView', 'RTDModule1', 'GroupBox', 0, 'Remote RTD Module 1', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule1.RTDModule1Status', 'ComboBox', 1, 'Status', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule1.RTDModule1CommType', 'ComboBox', 2, 'Communication Type', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule1.RTDModule1_485Address', 'NumericTextBox', 3, 'RS-485 Address', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule2', 'GroupBox', 4, 'Remote RTD Module 2', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule2.RTDModule2Status', 'ComboBox', 5, 'Status', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule2.RTDModule2CommType', 'ComboBox', 6, 'Communication Type', -1, 'M', ''),
    ('RemoteModulesSetupView', 'RTDModule2.RTDModule2_485Address', 'NumericTextBox', 7, 'RS-485 Address', -1, 'M', ''),
    ('RemAnalogInputsView', 'InputSetup', 'GroupBox', 0, 'Input Setup', -1, 'M', ''),
    ('RemAnalogInputsView', 'InputSetup.InputSetupType', 'ComboBox', 1, 'Input Type', -1, 'M', ''),
    ('RemAnalogInputsView', 'RangeSetup', 'GroupBox', 2, 'Range Setup', -1, 'M', ''),
    ('RemAnalogInputsView', 'RangeSetup.RangeSetupVoltMin', 'NumericTextBox', 3, 'Minimum Voltage', -1, 'M', ''),
    ('RemAnalogInputsView', 'RangeSetup.RangeSetupVoltMax', 'NumericTextBox', 4, 'Maximum Voltage', -1, 'M', ''),
    ('RemAnalogInputsView', 'RangeSetup.RangeSetupCurrMin', 'NumericTextBox', 5, 'Minimum Current (mA)', -1, 'M', ''),
    ('RemAnalogInputsView', 'RangeSetup.RangeSetupCurrMax', 'NumericTextBox', 6, 'Maximum Current (mA)', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteModulesSe:RTDModule1Status', 2, 'Remote_Module_1.Enable_Module', '600600000', 'OnOff', 'RTD Module 1', 1, 6, 'OnOffList', 1),
    ('RemoteModulesSe:RTDModule1CommType', 2, 'Remote_Module_1.Comm_Type', '600600001', 'List', 'RTD Module 1 Communication', 1, 6, 'RemoteModuleCommList', 1),
    ('RemoteModulesSe:RTDModule1_485Address', 2, 'Remote_Module_1.RS485Address', '600600002', 'Address', 'RTD Module 1 RS-485 Address', 1, 6, '', 1),
    ('RemoteModulesSe:RTDModule2Status', 2, 'Remote_Module_2.Enable_Module', '600601000', 'OnOff', 'RTD Module 2', 1, 6, 'OnOffList', 1),
    ('RemoteModulesSe:RTDModule2CommType', 2, 'Remote_Module_2.Comm_Type', '600601001', 'List', 'RTD Module 2 Communication', 1, 6, 'RemoteModuleCommList', 1),
    ('RemoteModulesSe:RTDModule2_485Address', 2, 'Remote_Module_2.RS485Address', '600601002', 'Address', 'RTD Module 2 RS-485 Address', 1, 6, '', 1),
    ('RemAnalogInputs1:InputSetupType', 2, 'RemAnalogInput1.Type', '600602000', 'List', 'Analog Input 1 Type', 1, 6, 'AnalogInputTypeList', 1),
    ('RemAnalogInputs1:RangeSetupVoltMin', 2, 'RemAnalogInput1.VoltMin', '600602001', 'AnalogVolts', 'Analog Input 1 Minimum Voltage', 1, 6, '', 1),
    ('RemAnalogInputs1:RangeSetupVoltMax', 2, 'RemAnalogInput1.VoltMax', '600602002', 'AnalogVolts', 'Analog Input 1 Maximum Voltage', 1, 6, '', 1),
    ('RemAnalogInputs1:RangeSetupCurrMin', 2, 'RemAnalogInput1.CurrMin', '600602003', 'AnalogMilliamps', 'Analog Input 1 Minimum Current', 1, 6, '', 1),
    ('RemAnalogInputs1:RangeSetupCurrMax', 2, 'RemAnalogInput1.CurrMax', '600602004', 'AnalogMilliamps', 'Analog Input 1 Maximum Current', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Remote_Module_1.Comm_Type', '0'), ('Remote_Module_1.RS485Address', '1'), ('Remote_Module_2.Comm_Type', '0'), ('Remote_Module_2.RS485Address', '2'),
    ('RemAnalogInput1.Type', '0'), ('RemAnalogInput1.VoltMin', '0'), ('RemAnalogInput1.VoltMax', '10'), ('RemAnalogInput1.CurrMin', '4'), ('RemAnalogInput1.CurrMax', '20');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.11', 'Remote Module Setup', 'RemoteModulesSetupView', '', 'RemoteModulesSetupController', 0),
    ('1.12', 'Remote Analog Input 1', 'RemAnalogInputsView', '1', 'RemAnalogInputsController', 0);

-- DNP (BaslerIXSATROBE111 DnpMiscSettingsController on BaslerIXSATROScreenLibrary's: every setting shut without a DNP style; the port group open only with DNP over
-- Ethernet and no RS-485 option; choosing RS-485 warns while a remote module uses it; the UDP response port opens with its
-- option). The port number is the response port above.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('DnpPortList', 0, '0', 'Ethernet'),
    ('DnpPortList', 1, '1', 'RS-485'),
    ('UdpPortOptionList', 0, '0', 'UDP Port'),
    ('UdpPortOptionList', 1, '1', 'Same as Request');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DnpMiscSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('DnpMiscSettingsView', 'Port', 'GroupBox', 0, 'Port', -1, 'M', ''),
    ('DnpMiscSettingsView', 'Port.PhysicalPort', 'ComboBox', 1, 'Physical Port', -1, 'M', ''),
    ('DnpMiscSettingsView', 'Udp', 'GroupBox', 2, 'UDP Responses', -1, 'M', ''),
    ('DnpMiscSettingsView', 'Udp.UDPPortForResponsesOption', 'ComboBox', 3, 'Response Port', -1, 'M', ''),
    ('DnpMiscSettingsView', 'Udp.UDPPortForResponsesPortNumber', 'NumericTextBox', 4, 'Port Number', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DnpMiscSettings:PhysicalPort', 2, 'dnpPhysicalPortSelection', '600120011', 'List', 'DNP Physical Port', 1, 6, 'DnpPortList', 1),
    ('DnpMiscSettings:UDPPortForResponsesOption', 1, 'UdpPortForResponse', '', 'OnOff', 'UDP Port For Response', 1, 1, 'UdpPortOptionList', 0),
    ('DnpMiscSettings:UDPPortForResponsesPortNumber', 2, 'dst port other resp', '600120010', 'Port', 'DNP Response Port', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('dnpPhysicalPortSelection', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.13', 'DNP', 'DnpMiscSettingsView', '', 'DnpMiscSettingsController', 0);

-- IEC 61850 control points' defaults (BaslerIXSATROBE111 CTLGGIODefaultController: the group caption takes the screen's number, a note that
-- these values go with settings, not logic, heads the screen; device settings, key 6006100nx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CTLGGIODefaultView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('CTLGGIODefaultView', 'DefaultGroup', 'GroupBox', 0, 'CTLGGIO# Default Values', -1, 'M', ''),
    ('CTLGGIODefaultView', 'DefaultGroup.SPCSO1', 'ComboBox', 1, 'SPCSO1', -1, 'M', ''),
    ('CTLGGIODefaultView', 'DefaultGroup.SPCSO2', 'ComboBox', 2, 'SPCSO2', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('CTLGGIODefaultV1:SPCSO1', 2, 'CTLGGIO1.SPCSO1', '600610010', 'OnOff', 'CTLGGIO1 SPCSO1 Default', 1, 6, 'OnOffList', 1),
    ('CTLGGIODefaultV1:SPCSO2', 2, 'CTLGGIO1.SPCSO2', '600610011', 'OnOff', 'CTLGGIO1 SPCSO2 Default', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('CTLGGIO1.SPCSO1', '0'), ('CTLGGIO1.SPCSO2', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.14', 'IEC 61850 CTLGGIO 1 Defaults', 'CTLGGIODefaultView', '1', 'CTLGGIODefaultController', 0);

-- Motor curve screens (BaslerIXSATROScreenLibrary BaseCustomCurveController over the domain's thermal curve tables, ICustomCurveApp: table 4 the
-- locked rotor curve, 5 the RTD bias curve in degrees of the system units; BaslerIXSATROBE111 _49TCCustomCurveController draws the 49TC
-- user curves A to C, B and C while their voltage setting is not 0). The points are the ThermalCurve.* settings above.
-- The system units (AppCommonKeys.SystemUnits; BaseDomain.SystemUnits: "1" metric, else English).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('SystemUnitsList', 0, '0', 'English'), ('SystemUnitsList', 1, '1', 'Metric');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('System_Configure.SystemUnits', 2, 'System_Configure.SystemUnits', '500200009', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('System_Configure.SystemUnits', '0');
-- The user curves' Edit Curve radios choose the curve shown and edited, kept in the file as _49TCCustomCurve.uiCurve.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('UserCurveList', 0, '1', 'Curve 1'), ('UserCurveList', 1, '2', 'Curve 2'), ('UserCurveList', 2, '3', 'Curve 3');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('_49TCCustomCurv:uiCurve1', 1, '_49TCCustomCurve.uiCurve', '', 'List', 'Curve 1', 1, 1, 'UserCurveList', '1', 0),
    ('_49TCCustomCurv:uiCurve2', 1, '_49TCCustomCurve.uiCurve', '', 'List', 'Curve 2', 1, 1, 'UserCurveList', '2', 0),
    ('_49TCCustomCurv:uiCurve3', 1, '_49TCCustomCurve.uiCurve', '', 'List', 'Curve 3', 1, 1, 'UserCurveList', '3', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_49TCCustomCurve.uiCurve', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.29', 'Locked Rotor Curve (49TC)', 'CustomCurve', '', 'LockedRotorCurveController', 0),
    ('2.30', 'RTD Bias Curve (49TC)', 'CustomCurve', '', 'RTDBiasCurveController', 0),
    ('2.31', 'User Curves (49TC)', '_49TCCustomCurve', '', '_49TCCustomCurveController', 0);

-- Remote analog output 1 (BaslerIXSATROBE111 RemAnalogOutputsController: shut while remote module 1 is off; the parameters it may carry
-- follow the second CT set, the remote modules and the motor application; device settings, key 6006030xx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AnalogOutputParamList', 0, '0', 'Phase A Current'),
    ('AnalogOutputParamList', 1, '16', 'Phase A Current 2'),
    ('AnalogOutputParamList', 2, '29', 'Module 1 RTD 1'),
    ('AnalogOutputParamList', 3, '33', 'Module 2 RTD 1'),
    ('AnalogOutputParamList', 4, '61', 'Thermal Capacity');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemAnalogOutputsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemAnalogOutputsView', 'OutputSetup', 'GroupBox', 0, 'Output Setup', -1, 'M', ''),
    ('RemAnalogOutputsView', 'OutputSetup.OutputSetupType', 'ComboBox', 1, 'Output Type', -1, 'M', ''),
    ('RemAnalogOutputsView', 'OutputSetup.OutputSetupParam', 'ComboBox', 2, 'Parameter', -1, 'M', ''),
    ('RemAnalogOutputsView', 'RangeSetup', 'GroupBox', 3, 'Range Setup', -1, 'M', ''),
    ('RemAnalogOutputsView', 'RangeSetup.RangeSetupVoltMin', 'NumericTextBox', 4, 'Minimum Voltage', -1, 'M', ''),
    ('RemAnalogOutputsView', 'RangeSetup.RangeSetupVoltMax', 'NumericTextBox', 5, 'Maximum Voltage', -1, 'M', ''),
    ('RemAnalogOutputsView', 'RangeSetup.RangeSetupCurrMin', 'NumericTextBox', 6, 'Minimum Current (mA)', -1, 'M', ''),
    ('RemAnalogOutputsView', 'RangeSetup.RangeSetupCurrMax', 'NumericTextBox', 7, 'Maximum Current (mA)', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemAnalogOutput1:OutputSetupType', 2, 'RemAnalogOutput1.Type', '600603000', 'List', 'Analog Output 1 Type', 1, 6, 'AnalogInputTypeList', 1),
    ('RemAnalogOutput1:OutputSetupParam', 2, 'RemAnalogOutput1.Param', '600603001', 'List', 'Analog Output 1 Parameter', 1, 6, 'AnalogOutputParamList', 1),
    ('RemAnalogOutput1:RangeSetupVoltMin', 2, 'RemAnalogOutput1.VoltMin', '600603002', 'AnalogVolts', 'Analog Output 1 Minimum Voltage', 1, 6, '', 1),
    ('RemAnalogOutput1:RangeSetupVoltMax', 2, 'RemAnalogOutput1.VoltMax', '600603003', 'AnalogVolts', 'Analog Output 1 Maximum Voltage', 1, 6, '', 1),
    ('RemAnalogOutput1:RangeSetupCurrMin', 2, 'RemAnalogOutput1.CurrMin', '600603004', 'AnalogMilliamps', 'Analog Output 1 Minimum Current', 1, 6, '', 1),
    ('RemAnalogOutput1:RangeSetupCurrMax', 2, 'RemAnalogOutput1.CurrMax', '600603005', 'AnalogMilliamps', 'Analog Output 1 Maximum Current', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('RemAnalogOutput1.Type', '0'), ('RemAnalogOutput1.Param', '0'), ('RemAnalogOutput1.VoltMin', '0'), ('RemAnalogOutput1.VoltMax', '10'),
    ('RemAnalogOutput1.CurrMin', '4'), ('RemAnalogOutput1.CurrMax', '20');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.15', 'Remote Analog Output 1', 'RemAnalogOutputsView', '1', 'RemAnalogOutputsController', 0);

-- Remote RTD modules' RTD types (BaslerIXSATROBE111 RTDTypeConfigController: a module's types open while it is enabled, the screen shuts
-- with neither; Domain's RTD function rule; device settings, module 1 in 6006000xx, module 2 in 6006010xx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('RTDTypeList', 0, '0', '100 Ohm Platinum'), ('RTDTypeList', 1, '1', '100 Ohm Nickel'), ('RTDTypeList', 2, '2', '120 Ohm Nickel'), ('RTDTypeList', 3, '3', '10 Ohm Copper');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RTDTypeConfigView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RTDTypeConfigView', 'RTDModule1', 'GroupBox', 0, 'Remote RTD Module 1', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD1Type', 'ComboBox', 1, 'RTD 1 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD2Type', 'ComboBox', 2, 'RTD 2 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD3Type', 'ComboBox', 3, 'RTD 3 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD4Type', 'ComboBox', 4, 'RTD 4 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD5Type', 'ComboBox', 5, 'RTD 5 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD6Type', 'ComboBox', 6, 'RTD 6 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD7Type', 'ComboBox', 7, 'RTD 7 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD8Type', 'ComboBox', 8, 'RTD 8 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD9Type', 'ComboBox', 9, 'RTD 9 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD10Type', 'ComboBox', 10, 'RTD 10 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD11Type', 'ComboBox', 11, 'RTD 11 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule1.RTDModule1RTD12Type', 'ComboBox', 12, 'RTD 12 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2', 'GroupBox', 13, 'Remote RTD Module 2', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD1Type', 'ComboBox', 14, 'RTD 1 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD2Type', 'ComboBox', 15, 'RTD 2 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD3Type', 'ComboBox', 16, 'RTD 3 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD4Type', 'ComboBox', 17, 'RTD 4 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD5Type', 'ComboBox', 18, 'RTD 5 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD6Type', 'ComboBox', 19, 'RTD 6 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD7Type', 'ComboBox', 20, 'RTD 7 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD8Type', 'ComboBox', 21, 'RTD 8 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD9Type', 'ComboBox', 22, 'RTD 9 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD10Type', 'ComboBox', 23, 'RTD 10 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD11Type', 'ComboBox', 24, 'RTD 11 Type', -1, 'M', ''),
    ('RTDTypeConfigView', 'RTDModule2.RTDModule2RTD12Type', 'ComboBox', 25, 'RTD 12 Type', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RTDTypeConfigVi:RTDModule1RTD1Type', 2, 'Remote_Module_1.RTD1Type', '600600010', 'List', 'Module 1 RTD 1 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD2Type', 2, 'Remote_Module_1.RTD2Type', '600600011', 'List', 'Module 1 RTD 2 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD3Type', 2, 'Remote_Module_1.RTD3Type', '600600012', 'List', 'Module 1 RTD 3 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD4Type', 2, 'Remote_Module_1.RTD4Type', '600600013', 'List', 'Module 1 RTD 4 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD5Type', 2, 'Remote_Module_1.RTD5Type', '600600014', 'List', 'Module 1 RTD 5 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD6Type', 2, 'Remote_Module_1.RTD6Type', '600600015', 'List', 'Module 1 RTD 6 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD7Type', 2, 'Remote_Module_1.RTD7Type', '600600016', 'List', 'Module 1 RTD 7 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD8Type', 2, 'Remote_Module_1.RTD8Type', '600600017', 'List', 'Module 1 RTD 8 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD9Type', 2, 'Remote_Module_1.RTD9Type', '600600018', 'List', 'Module 1 RTD 9 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD10Type', 2, 'Remote_Module_1.RTD10Type', '600600019', 'List', 'Module 1 RTD 10 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD11Type', 2, 'Remote_Module_1.RTD11Type', '600600020', 'List', 'Module 1 RTD 11 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule1RTD12Type', 2, 'Remote_Module_1.RTD12Type', '600600021', 'List', 'Module 1 RTD 12 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD1Type', 2, 'Remote_Module_2.RTD1Type', '600601010', 'List', 'Module 2 RTD 1 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD2Type', 2, 'Remote_Module_2.RTD2Type', '600601011', 'List', 'Module 2 RTD 2 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD3Type', 2, 'Remote_Module_2.RTD3Type', '600601012', 'List', 'Module 2 RTD 3 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD4Type', 2, 'Remote_Module_2.RTD4Type', '600601013', 'List', 'Module 2 RTD 4 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD5Type', 2, 'Remote_Module_2.RTD5Type', '600601014', 'List', 'Module 2 RTD 5 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD6Type', 2, 'Remote_Module_2.RTD6Type', '600601015', 'List', 'Module 2 RTD 6 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD7Type', 2, 'Remote_Module_2.RTD7Type', '600601016', 'List', 'Module 2 RTD 7 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD8Type', 2, 'Remote_Module_2.RTD8Type', '600601017', 'List', 'Module 2 RTD 8 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD9Type', 2, 'Remote_Module_2.RTD9Type', '600601018', 'List', 'Module 2 RTD 9 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD10Type', 2, 'Remote_Module_2.RTD10Type', '600601019', 'List', 'Module 2 RTD 10 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD11Type', 2, 'Remote_Module_2.RTD11Type', '600601020', 'List', 'Module 2 RTD 11 Type', 1, 6, 'RTDTypeList', 1),
    ('RTDTypeConfigVi:RTDModule2RTD12Type', 2, 'Remote_Module_2.RTD12Type', '600601021', 'List', 'Module 2 RTD 12 Type', 1, 6, 'RTDTypeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Remote_Module_1.RTD1Type', '0'), ('Remote_Module_1.RTD2Type', '0'), ('Remote_Module_1.RTD3Type', '0'), ('Remote_Module_1.RTD4Type', '0'), ('Remote_Module_1.RTD5Type', '0'), ('Remote_Module_1.RTD6Type', '0'), ('Remote_Module_1.RTD7Type', '0'), ('Remote_Module_1.RTD8Type', '0'), ('Remote_Module_1.RTD9Type', '0'), ('Remote_Module_1.RTD10Type', '0'), ('Remote_Module_1.RTD11Type', '0'), ('Remote_Module_1.RTD12Type', '0'), ('Remote_Module_2.RTD1Type', '0'), ('Remote_Module_2.RTD2Type', '0'), ('Remote_Module_2.RTD3Type', '0'), ('Remote_Module_2.RTD4Type', '0'), ('Remote_Module_2.RTD5Type', '0'), ('Remote_Module_2.RTD6Type', '0'), ('Remote_Module_2.RTD7Type', '0'), ('Remote_Module_2.RTD8Type', '0'), ('Remote_Module_2.RTD9Type', '0'), ('Remote_Module_2.RTD10Type', '0'), ('Remote_Module_2.RTD11Type', '0'), ('Remote_Module_2.RTD12Type', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.16', 'Remote RTD Types', 'RTDTypeConfigView', '', 'RTDTypeConfigController', 0);

-- DNP binary input mapping (BaslerIXSATROScreenLibrary MappingView with BaslerIXSATROBE111 DnpBinaryInputMapController over BaslerIXSATROMainLibrary DnpRules, the domain's IDnpApp:
-- a programmable alarm's, logic label's or target's point shows its user label; BaslerIXSATRODataLibrary Dnp reads the three point lists at
-- start, the user map "slot:point,..." and its active point count from the file).
CREATE TABLE DnpBinaryInList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, BPI INTEGER NOT NULL, CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE DnpAnalogInList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, Scale REAL NOT NULL DEFAULT 1, Units TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE DnpAnalogOutList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, Scale REAL NOT NULL DEFAULT 1, Units TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+');
INSERT INTO AllBinaryPoints (BPI, Name, Description, DescriptionID, CategoryName, AttributeNames, IMApplicationField) VALUES
    (2399, 'PROGRAMMABLE_ALARM_01', '**UserProgrammableLabels.ProgrammableAlarm1_Name**', -1, 'Alarms', '', '');
INSERT INTO DnpBinaryInList (Number, "Group", Name, BPI) VALUES
    (0, 'Contacts', 'IN1', 21), (1, 'Contacts', 'IN2', 22), (2, 'Alarms', 'ProgrammableAlarm1', 2399);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DNPBinaryPointMap', 2, 'DNPBinaryPointMap', '600170000', 'Text', 'DNP Binary Input Map', 1, 7, '', 0),
    ('DNPNumberOfActiveBIPoints', 2, 'DNPNumberOfActiveBIPoints', '600170001', 'Count', 'DNP Active Binary Inputs', 1, 7, '', 0),
    ('UserProgrammableLabels.ProgrammableAlarm1_Name', 2, 'UserProgrammableLabels.ProgrammableAlarm1_Name', '600710000', 'Text', 'Programmable Alarm 1 Label', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DNPBinaryPointMap', '0:0,1:1'), ('DNPNumberOfActiveBIPoints', '2'),
    ('UserProgrammableLabels.ProgrammableAlarm1_Name', 'PROG ALARM 1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.17', 'DNP Binary Input Mapping', 'MappingView', '', 'DnpBinaryInputMapController', 0);

-- Auto synchronizer 25A (BaslerIXSATROBE111 _25AController: the mode opens its settings, phase-locked or anticipatory each shutting the
-- other's; a pulsed correction output opens its pulse width and interval; device settings, key 6004500xx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_25AModeList', 0, '0', 'Disabled'), ('_25AModeList', 1, '1', 'Phase Lock Loop'), ('_25AModeList', 2, '2', 'Anticipatory'),
    ('_25AOutputModeList', 0, '0', 'Continuous'), ('_25AOutputModeList', 1, '1', 'Proportional');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_25AView', '', 1, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_25AView', 'SettingsGroup', 'GroupBox', 0, '25A Settings', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupMode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupMaxSlip', 'NumericTextBox', 2, 'Maximum Slip', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupMinSlip', 'NumericTextBox', 3, 'Minimum Slip', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupBreakerCloseAng', 'NumericTextBox', 4, 'Breaker Close Angle', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupBreakerCloseTime', 'NumericTextBox', 5, 'Breaker Close Time', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupBreakerClosePulseTime', 'NumericTextBox', 6, 'Breaker Close Pulse Time', -1, 'M', ''),
    ('_25AView', 'SettingsGroup.SettingsGroupFreqSrcGTVoltDest', 'ComboBox', 7, 'Source Frequency Above Destination', -1, 'M', ''),
    ('_25AView', 'FreqGroup', 'GroupBox', 8, 'Frequency Correction', -1, 'M', ''),
    ('_25AView', 'FreqGroup.FreqGroupFreqOutputMode', 'ComboBox', 9, 'Output Mode', -1, 'M', ''),
    ('_25AView', 'FreqGroup.FreqGroupFreqPulseWidth', 'NumericTextBox', 10, 'Pulse Width', -1, 'M', ''),
    ('_25AView', 'FreqGroup.FreqGroupFreqPulseInterval', 'NumericTextBox', 11, 'Pulse Interval', -1, 'M', ''),
    ('_25AView', 'VoltGroup', 'GroupBox', 12, 'Voltage Correction', -1, 'M', ''),
    ('_25AView', 'VoltGroup.VoltGroupVoltOutputMode', 'ComboBox', 13, 'Output Mode', -1, 'M', ''),
    ('_25AView', 'VoltGroup.VoltGroupVoltPulseWidth', 'NumericTextBox', 14, 'Pulse Width', -1, 'M', ''),
    ('_25AView', 'VoltGroup.VoltGroupVoltPulseInterval', 'NumericTextBox', 15, 'Pulse Interval', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25AView_______:SettingsGroupMode', 2, '_25A.Mode', '600450000', 'List', '25A Mode', 1, 6, '_25AModeList', 1),
    ('_25AView_______:SettingsGroupMaxSlip', 2, '_25A.MaxSlip', '600450001', 'Number', 'Maximum Slip', 1, 6, '', 1),
    ('_25AView_______:SettingsGroupMinSlip', 2, '_25A.MinSlip', '600450002', 'Number', 'Minimum Slip', 1, 6, '', 1),
    ('_25AView_______:SettingsGroupBreakerCloseAng', 2, '_25A.BreakerCloseAng', '600450003', 'Angle', 'Breaker Close Angle', 1, 6, '', 1),
    ('_25AView_______:SettingsGroupBreakerCloseTime', 2, '_25A.BreakerCloseTime', '600450004', 'Time', 'Breaker Close Time', 1, 6, '', 1),
    ('_25AView_______:SettingsGroupBreakerClosePulseTime', 2, '_25A.BreakerClosePulseTime', '600450005', 'Time', 'Breaker Close Pulse Time', 1, 6, '', 1),
    ('_25AView_______:SettingsGroupFreqSrcGTVoltDest', 2, '_25A.FreqSrcGTVoltDest', '600450006', 'OnOff', 'Source Frequency Above Destination', 1, 6, 'OnOffList', 1),
    ('_25AView_______:FreqGroupFreqOutputMode', 2, '_25A.FreqOutputMode', '600450007', 'List', 'Frequency Output Mode', 1, 6, '_25AOutputModeList', 1),
    ('_25AView_______:FreqGroupFreqPulseWidth', 2, '_25A.FreqPulseWidth', '600450008', 'Time', 'Frequency Pulse Width', 1, 6, '', 1),
    ('_25AView_______:FreqGroupFreqPulseInterval', 2, '_25A.FreqPulseInterval', '600450009', 'Time', 'Frequency Pulse Interval', 1, 6, '', 1),
    ('_25AView_______:VoltGroupVoltOutputMode', 2, '_25A.VoltOutputMode', '600450010', 'List', 'Voltage Output Mode', 1, 6, '_25AOutputModeList', 1),
    ('_25AView_______:VoltGroupVoltPulseWidth', 2, '_25A.VoltPulseWidth', '600450011', 'Time', 'Voltage Pulse Width', 1, 6, '', 1),
    ('_25AView_______:VoltGroupVoltPulseInterval', 2, '_25A.VoltPulseInterval', '600450012', 'Time', 'Voltage Pulse Interval', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_25A.Mode', '0'), ('_25A.MaxSlip', '0.3'), ('_25A.MinSlip', '0.05'), ('_25A.BreakerCloseAng', '10'), ('_25A.BreakerCloseTime', '50'), ('_25A.BreakerClosePulseTime', '100'), ('_25A.FreqSrcGTVoltDest', '0'), ('_25A.FreqOutputMode', '0'), ('_25A.FreqPulseWidth', '500'), ('_25A.FreqPulseInterval', '5000'), ('_25A.VoltOutputMode', '0'), ('_25A.VoltPulseWidth', '500'), ('_25A.VoltPulseInterval', '5000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.32', 'Auto Synchronizer (25A)', '_25AView', '', '_25AController', 0);
-- The 25A summary LED's pickup: the maximum voltage difference in percent, the key after 25A's others.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25AView_______:SettingsGroupVoltMaxErrPer', 2, '_25A.VoltMaxErrPer', '600450013', 'Number', 'Maximum Voltage Difference', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_25A.VoltMaxErrPer', '0');

-- Neutral differential 87N (BaslerIXSATROBE111 _87NController on BaslerIXSATROScreenLibrary ProtectionController: the element's settings open with its mode;
-- group settings, key G + 2000xxx).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_87NView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_87NView', 'GroupBox', 'GroupBox', 0, '87N Element', -1, 'M', ''),
    ('_87NView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('_87NView', 'GroupBox.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M', ''),
    ('_87NView', 'GroupBox.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87NView_______1:Mode', 3, '_87N1.Mode.Group#', '12000000,22000000,32000000,42000000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_87NView_______1:Pickup', 3, '_87N1.Pickup.Group#', '12000001,22000001,32000001,42000001', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_87NView_______1:TimeDelay', 3, '_87N1.TimeDelay.Group#', '12000002,22000002,32000002,42000002', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_87N1.Mode.Group0', '0'), ('_87N1.Mode.Group1', '0'), ('_87N1.Mode.Group2', '0'), ('_87N1.Mode.Group3', '0'), ('_87N1.Pickup.Group0', '0.5'), ('_87N1.Pickup.Group1', '0.5'), ('_87N1.Pickup.Group2', '0.5'), ('_87N1.Pickup.Group3', '0.5'), ('_87N1.TimeDelay.Group0', '50'), ('_87N1.TimeDelay.Group1', '50'), ('_87N1.TimeDelay.Group2', '50'), ('_87N1.TimeDelay.Group3', '50');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.33', 'Neutral Differential (87N-1)', '_87NView', '1', '_87NController', 1);
-- 87N-2, as 87N-1 (the summaries read its mode and pickup; its keys 100 after 87N-1's).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87NView_______2:Mode', 3, '_87N2.Mode.Group#', '12000100,22000100,32000100,42000100', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_87NView_______2:Pickup', 3, '_87N2.Pickup.Group#', '12000101,22000101,32000101,42000101', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_87NView_______2:TimeDelay', 3, '_87N2.TimeDelay.Group#', '12000102,22000102,32000102,42000102', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_87N2.Mode.Group0', '0'), ('_87N2.Mode.Group1', '0'), ('_87N2.Mode.Group2', '0'), ('_87N2.Mode.Group3', '0'), ('_87N2.Pickup.Group0', '0.5'), ('_87N2.Pickup.Group1', '0.5'), ('_87N2.Pickup.Group2', '0.5'), ('_87N2.Pickup.Group3', '0.5'), ('_87N2.TimeDelay.Group0', '50'), ('_87N2.TimeDelay.Group1', '50'), ('_87N2.TimeDelay.Group2', '50'), ('_87N2.TimeDelay.Group3', '50');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.38', 'Neutral Differential (87N-2)', '_87NView', '2', '_87NController', 1);
-- The summaries read an 87N element's pickup as Iop_Minimum.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87NView_______1:Iop_Minimum', 3, '_87N1.Pickup.Group#', '12000001,22000001,32000001,42000001', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_87NView_______2:Iop_Minimum', 3, '_87N2.Pickup.Group#', '12000101,22000101,32000101,42000101', 'Pickup', 'Pickup', 1, 6, '', 1);

-- 49TC configuration (BaslerIXSATROBE111 _49TCConfigController: a screen the style never shuts; device settings): the voltages that
-- open the user curves B and C of the 49TC user curve screen (the ThermalTableCurveConfig1 settings above).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_49TCConfigView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_49TCConfigView', 'CurveGroup', 'GroupBox', 0, 'Thermal User Curves', -1, 'M', ''),
    ('_49TCConfigView', 'CurveGroup.CurveBVoltage', 'NumericTextBox', 1, 'Curve B Voltage', -1, 'M', ''),
    ('_49TCConfigView', 'CurveGroup.CurveCVoltage', 'NumericTextBox', 2, 'Curve C Voltage', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_49TCConfigView:CurveBVoltage', 2, 'ThermalTableCurveConfig1.CurveBVoltage', '500000205', 'Number', 'Curve B Voltage', 1, 6, '', 1),
    ('_49TCConfigView:CurveCVoltage', 2, 'ThermalTableCurveConfig1.CurveCVoltage', '500000206', 'Number', 'Curve C Voltage', 1, 6, '', 1);
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.34', 'Thermal Curve Configuration (49TC)', '_49TCConfigView', '', '_49TCConfigController', 0);

-- Analog input protection (BaslerIXSATROBE111 AnalogInputProtController: shut while neither remote module is enabled; the source lists
-- only the analog inputs of the enabled modules, 0-3 module 1 and 4-7 module 2; the inhibit level opens with the inhibit
-- mode from CC 12 on; group settings, key G + 2700xxx).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AnalogInputProtModeList', 0, '0', 'Disabled'), ('AnalogInputProtModeList', 1, '1', 'Over'), ('AnalogInputProtModeList', 2, '2', 'Under'),
    ('AnalogInputSourceList', 0, '0', 'Module 1 Analog Input 1'),
    ('AnalogInputSourceList', 1, '1', 'Module 1 Analog Input 2'),
    ('AnalogInputSourceList', 2, '2', 'Module 1 Analog Input 3'),
    ('AnalogInputSourceList', 3, '3', 'Module 1 Analog Input 4'),
    ('AnalogInputSourceList', 4, '4', 'Module 2 Analog Input 1'),
    ('AnalogInputSourceList', 5, '5', 'Module 2 Analog Input 2'),
    ('AnalogInputSourceList', 6, '6', 'Module 2 Analog Input 3'),
    ('AnalogInputSourceList', 7, '7', 'Module 2 Analog Input 4');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AnalogInputProtView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('AnalogInputProtView', 'GroupBox', 'GroupBox', 0, 'Analog Input Protection', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.Source', 'ComboBox', 2, 'Source', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.Pickup', 'NumericTextBox', 3, 'Pickup', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.TimeDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.InhibitMode', 'ComboBox', 5, 'Inhibit Mode', -1, 'M', ''),
    ('AnalogInputProtView', 'GroupBox.InhibitLevel', 'NumericTextBox', 6, 'Inhibit Level', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AnalogInputProt1:Mode', 3, 'AnalogInputProt1.Mode.Group#', '12700000,22700000,32700000,42700000', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt1:Source', 3, 'AnalogInputProt1.Source.Group#', '12700001,22700001,32700001,42700001', 'List', 'Source', 1, 6, 'AnalogInputSourceList', 1),
    ('AnalogInputProt1:Pickup', 3, 'AnalogInputProt1.Pickup.Group#', '12700002,22700002,32700002,42700002', 'Number', 'Pickup', 1, 6, '', 1),
    ('AnalogInputProt1:TimeDelay', 3, 'AnalogInputProt1.TimeDelay.Group#', '12700003,22700003,32700003,42700003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('AnalogInputProt1:InhibitMode', 3, 'AnalogInputProt1.InhibitMode.Group#', '12700004,22700004,32700004,42700004', 'List', 'Inhibit Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt1:InhibitLevel', 3, 'AnalogInputProt1.InhibitLevel.Group#', '12700005,22700005,32700005,42700005', 'Number', 'Inhibit Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AnalogInputProt1.Mode.Group0', '0'), ('AnalogInputProt1.Mode.Group1', '0'), ('AnalogInputProt1.Mode.Group2', '0'), ('AnalogInputProt1.Mode.Group3', '0'),
    ('AnalogInputProt1.Source.Group0', '0'), ('AnalogInputProt1.Source.Group1', '0'), ('AnalogInputProt1.Source.Group2', '0'), ('AnalogInputProt1.Source.Group3', '0'),
    ('AnalogInputProt1.Pickup.Group0', '0'), ('AnalogInputProt1.Pickup.Group1', '0'), ('AnalogInputProt1.Pickup.Group2', '0'), ('AnalogInputProt1.Pickup.Group3', '0'),
    ('AnalogInputProt1.TimeDelay.Group0', '50'), ('AnalogInputProt1.TimeDelay.Group1', '50'), ('AnalogInputProt1.TimeDelay.Group2', '50'), ('AnalogInputProt1.TimeDelay.Group3', '50'),
    ('AnalogInputProt1.InhibitMode.Group0', '0'), ('AnalogInputProt1.InhibitMode.Group1', '0'), ('AnalogInputProt1.InhibitMode.Group2', '0'), ('AnalogInputProt1.InhibitMode.Group3', '0'),
    ('AnalogInputProt1.InhibitLevel.Group0', '0'), ('AnalogInputProt1.InhibitLevel.Group1', '0'), ('AnalogInputProt1.InhibitLevel.Group2', '0'), ('AnalogInputProt1.InhibitLevel.Group3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.35', 'Analog Input Protection (AIP-1)', 'AnalogInputProtView', '1', 'AnalogInputProtController', 1);
-- AIP-2 to AIP-8 (the summaries read their modes): element n's keys 100 x (n - 1) after AIP-1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AnalogInputProt2:Mode', 3, 'AnalogInputProt2.Mode.Group#', '12700100,22700100,32700100,42700100', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt3:Mode', 3, 'AnalogInputProt3.Mode.Group#', '12700200,22700200,32700200,42700200', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt4:Mode', 3, 'AnalogInputProt4.Mode.Group#', '12700300,22700300,32700300,42700300', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt5:Mode', 3, 'AnalogInputProt5.Mode.Group#', '12700400,22700400,32700400,42700400', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt6:Mode', 3, 'AnalogInputProt6.Mode.Group#', '12700500,22700500,32700500,42700500', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt7:Mode', 3, 'AnalogInputProt7.Mode.Group#', '12700600,22700600,32700600,42700600', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1),
    ('AnalogInputProt8:Mode', 3, 'AnalogInputProt8.Mode.Group#', '12700700,22700700,32700700,42700700', 'List', 'Mode', 1, 6, 'AnalogInputProtModeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AnalogInputProt2.Mode.Group0', '0'), ('AnalogInputProt2.Mode.Group1', '0'), ('AnalogInputProt2.Mode.Group2', '0'), ('AnalogInputProt2.Mode.Group3', '0'),
    ('AnalogInputProt3.Mode.Group0', '0'), ('AnalogInputProt3.Mode.Group1', '0'), ('AnalogInputProt3.Mode.Group2', '0'), ('AnalogInputProt3.Mode.Group3', '0'),
    ('AnalogInputProt4.Mode.Group0', '0'), ('AnalogInputProt4.Mode.Group1', '0'), ('AnalogInputProt4.Mode.Group2', '0'), ('AnalogInputProt4.Mode.Group3', '0'),
    ('AnalogInputProt5.Mode.Group0', '0'), ('AnalogInputProt5.Mode.Group1', '0'), ('AnalogInputProt5.Mode.Group2', '0'), ('AnalogInputProt5.Mode.Group3', '0'),
    ('AnalogInputProt6.Mode.Group0', '0'), ('AnalogInputProt6.Mode.Group1', '0'), ('AnalogInputProt6.Mode.Group2', '0'), ('AnalogInputProt6.Mode.Group3', '0'),
    ('AnalogInputProt7.Mode.Group0', '0'), ('AnalogInputProt7.Mode.Group1', '0'), ('AnalogInputProt7.Mode.Group2', '0'), ('AnalogInputProt7.Mode.Group3', '0'),
    ('AnalogInputProt8.Mode.Group0', '0'), ('AnalogInputProt8.Mode.Group1', '0'), ('AnalogInputProt8.Mode.Group2', '0'), ('AnalogInputProt8.Mode.Group3', '0');
-- AIP-2 to AIP-8 on their screens, as AIP-1 (their other settings' keys likewise 100 x (n - 1) after AIP-1's).
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(ObjectID, 1, 15) || n || substr(ObjectID, 17), ObjectType, 'AnalogInputProt' || n || substr(SettingName, 17),
        (substr(SettingKey, 1, 8) + d) || ',' || (substr(SettingKey, 10, 8) + d) || ',' || (substr(SettingKey, 19, 8) + d) || ',' || (substr(SettingKey, 28, 8) + d), ElementAttribute,
        Description, ReadAccess, WriteAccess, ListMapping, PrintSetting FROM e CROSS JOIN ObjectDefinitions WHERE ObjectID LIKE 'AnalogInputProt1:%' AND ObjectID <> 'AnalogInputProt1:Mode';
WITH RECURSIVE e(n, d) AS (SELECT 2, 100 UNION ALL SELECT n + 1, d + 100 FROM e WHERE n < 8)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'AnalogInputProt' || n || substr(SettingName, 17), Data FROM e CROSS JOIN DefaultSettings
        WHERE SettingName LIKE 'AnalogInputProt1.%' AND SettingName NOT LIKE 'AnalogInputProt1.Mode.%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.81', 'Analog Input Protection (AIP-2)', 'AnalogInputProtView', '2', 'AnalogInputProtController', 1),
    ('2.82', 'Analog Input Protection (AIP-3)', 'AnalogInputProtView', '3', 'AnalogInputProtController', 1),
    ('2.83', 'Analog Input Protection (AIP-4)', 'AnalogInputProtView', '4', 'AnalogInputProtController', 1),
    ('2.84', 'Analog Input Protection (AIP-5)', 'AnalogInputProtView', '5', 'AnalogInputProtController', 1),
    ('2.85', 'Analog Input Protection (AIP-6)', 'AnalogInputProtView', '6', 'AnalogInputProtController', 1),
    ('2.86', 'Analog Input Protection (AIP-7)', 'AnalogInputProtView', '7', 'AnalogInputProtController', 1),
    ('2.87', 'Analog Input Protection (AIP-8)', 'AnalogInputProtView', '8', 'AnalogInputProtController', 1);

-- RTD input editor (BaslerIXSATROBE111 RTDInputEditorController, a BaslerIXSATROScreenLibrary BaseEditController: its group takes the dialog's caption; each of
-- the twelve RTD inputs has an English (degrees F, first) and a metric (degrees C) range, picked by the system units; an edit dialog, opened by its controller as the meters open theirs, no tree screen).
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('DegreesF', 'F', 'F');
INSERT INTO Strings (Name, English) VALUES ('F', 'F');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit)
    SELECT Name, Name, '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', Name FROM Units WHERE Name IN ('DegreesF', 'DegreesC');
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RTDInput', 'RTDInputF', 'Single', 'English', '-58', '482', '1', 'DegreesF', 'DegreesF'),
    ('RTDInput', 'RTDInputC', 'Single', 'Metric', '-50', '250', '1', 'DegreesC', 'DegreesC');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RTDInputEditor', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RTDInputEditor', 'RTDCalGRP', 'GroupBox', 0, 'RTD Inputs', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD1', 'NumericTextBox', 1, 'RTD 1', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD2', 'NumericTextBox', 2, 'RTD 2', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD3', 'NumericTextBox', 3, 'RTD 3', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD4', 'NumericTextBox', 4, 'RTD 4', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD5', 'NumericTextBox', 5, 'RTD 5', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD6', 'NumericTextBox', 6, 'RTD 6', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD7', 'NumericTextBox', 7, 'RTD 7', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD8', 'NumericTextBox', 8, 'RTD 8', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD9', 'NumericTextBox', 9, 'RTD 9', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD10', 'NumericTextBox', 10, 'RTD 10', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD11', 'NumericTextBox', 11, 'RTD 11', -1, 'M', ''),
    ('RTDInputEditor', 'RTDCalGRP.uiRTD12', 'NumericTextBox', 12, 'RTD 12', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RTDInputEditor_:uiRTD1', 2, 'RTDInputEditor.RTD1', '600720000', 'RTDInput', 'RTD Input 1', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD2', 2, 'RTDInputEditor.RTD2', '600720001', 'RTDInput', 'RTD Input 2', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD3', 2, 'RTDInputEditor.RTD3', '600720002', 'RTDInput', 'RTD Input 3', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD4', 2, 'RTDInputEditor.RTD4', '600720003', 'RTDInput', 'RTD Input 4', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD5', 2, 'RTDInputEditor.RTD5', '600720004', 'RTDInput', 'RTD Input 5', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD6', 2, 'RTDInputEditor.RTD6', '600720005', 'RTDInput', 'RTD Input 6', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD7', 2, 'RTDInputEditor.RTD7', '600720006', 'RTDInput', 'RTD Input 7', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD8', 2, 'RTDInputEditor.RTD8', '600720007', 'RTDInput', 'RTD Input 8', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD9', 2, 'RTDInputEditor.RTD9', '600720008', 'RTDInput', 'RTD Input 9', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD10', 2, 'RTDInputEditor.RTD10', '600720009', 'RTDInput', 'RTD Input 10', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD11', 2, 'RTDInputEditor.RTD11', '600720010', 'RTDInput', 'RTD Input 11', 1, 6, '', 0),
    ('RTDInputEditor_:uiRTD12', 2, 'RTDInputEditor.RTD12', '600720011', 'RTDInput', 'RTD Input 12', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('RTDInputEditor.RTD1', '0'), ('RTDInputEditor.RTD2', '0'), ('RTDInputEditor.RTD3', '0'), ('RTDInputEditor.RTD4', '0'), ('RTDInputEditor.RTD5', '0'), ('RTDInputEditor.RTD6', '0'), ('RTDInputEditor.RTD7', '0'), ('RTDInputEditor.RTD8', '0'), ('RTDInputEditor.RTD9', '0'), ('RTDInputEditor.RTD10', '0'), ('RTDInputEditor.RTD11', '0'), ('RTDInputEditor.RTD12', '0');

-- DNP analog input mapping (BaslerIXSATROScreenLibrary MappingView with BaslerIXSATROScreenLibrary DnpAnalogInputMappingController over BaslerIXSATROMainLibrary DnpRules: shut while the
-- style has no DNP; the analog points of DnpAnalogInList, the user map "slot:point,..." and its active point count).
INSERT INTO DnpAnalogInList (Number, "Group", Name, Scale, Units) VALUES
    (0, 'Current', 'IA', 1, 'A'), (1, 'Current', 'IB', 1, 'A'), (2, 'Current', 'IC', 1, 'A');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DNPAnalogPointMap', 2, 'DNPAnalogPointMap', '600170002', 'Text', 'DNP Analog Input Map', 1, 7, '', 0),
    ('DNPNumberOfActiveAIpoints', 2, 'DNPNumberOfActiveAIpoints', '600170003', 'Count', 'DNP Active Analog Inputs', 1, 7, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DNPAnalogPointMap', '0:0'), ('DNPNumberOfActiveAIpoints', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.19', 'DNP Analog Input Mapping', 'MappingView', '', 'DnpAnalogInputMappingController', 0);

-- RTD group configuration 49RTD (BaslerIXSATROBE111 _49RTDConfigController: the RTDs of each remote module open while the module is
-- enabled, as on the RTD types screen, and the group's name can be set; RTDConfiguration_n.RTD1 holds the group's RTDs
-- as bits, 0-11 module 1 and 12-23 module 2, each a BinaryCheckBox by its SelectedListMapping bit).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('RTDBitList', 0, '0', 'Bit 0'), ('RTDBitList', 1, '1', 'Bit 1'), ('RTDBitList', 2, '2', 'Bit 2'), ('RTDBitList', 3, '3', 'Bit 3'), ('RTDBitList', 4, '4', 'Bit 4'), ('RTDBitList', 5, '5', 'Bit 5'), ('RTDBitList', 6, '6', 'Bit 6'), ('RTDBitList', 7, '7', 'Bit 7'), ('RTDBitList', 8, '8', 'Bit 8'), ('RTDBitList', 9, '9', 'Bit 9'), ('RTDBitList', 10, '10', 'Bit 10'), ('RTDBitList', 11, '11', 'Bit 11'), ('RTDBitList', 12, '12', 'Bit 12'), ('RTDBitList', 13, '13', 'Bit 13'), ('RTDBitList', 14, '14', 'Bit 14'), ('RTDBitList', 15, '15', 'Bit 15'), ('RTDBitList', 16, '16', 'Bit 16'), ('RTDBitList', 17, '17', 'Bit 17'), ('RTDBitList', 18, '18', 'Bit 18'), ('RTDBitList', 19, '19', 'Bit 19'), ('RTDBitList', 20, '20', 'Bit 20'), ('RTDBitList', 21, '21', 'Bit 21'), ('RTDBitList', 22, '22', 'Bit 22'), ('RTDBitList', 23, '23', 'Bit 23');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_49RTDConfigView', '', 3, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_49RTDConfigView', 'ConfigGroup', 'GroupBox', 0, 'RTD Group 1', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroup.Name', 'TextBox', 1, 'Name', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1', 'GroupBox', 2, 'Remote RTD Module 1', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD1', 'BinaryCheckBox', 3, 'RTD 1', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD2', 'BinaryCheckBox', 4, 'RTD 2', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD3', 'BinaryCheckBox', 5, 'RTD 3', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD4', 'BinaryCheckBox', 6, 'RTD 4', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD5', 'BinaryCheckBox', 7, 'RTD 5', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD6', 'BinaryCheckBox', 8, 'RTD 6', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD7', 'BinaryCheckBox', 9, 'RTD 7', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD8', 'BinaryCheckBox', 10, 'RTD 8', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD9', 'BinaryCheckBox', 11, 'RTD 9', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD10', 'BinaryCheckBox', 12, 'RTD 10', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD11', 'BinaryCheckBox', 13, 'RTD 11', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup1.ConfigGroupGroup1RTD12', 'BinaryCheckBox', 14, 'RTD 12', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2', 'GroupBox', 15, 'Remote RTD Module 2', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD1', 'BinaryCheckBox', 16, 'RTD 1', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD2', 'BinaryCheckBox', 17, 'RTD 2', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD3', 'BinaryCheckBox', 18, 'RTD 3', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD4', 'BinaryCheckBox', 19, 'RTD 4', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD5', 'BinaryCheckBox', 20, 'RTD 5', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD6', 'BinaryCheckBox', 21, 'RTD 6', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD7', 'BinaryCheckBox', 22, 'RTD 7', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD8', 'BinaryCheckBox', 23, 'RTD 8', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD9', 'BinaryCheckBox', 24, 'RTD 9', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD10', 'BinaryCheckBox', 25, 'RTD 10', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD11', 'BinaryCheckBox', 26, 'RTD 11', -1, 'M', ''),
    ('_49RTDConfigView', 'ConfigGroupGroup2.ConfigGroupGroup2RTD12', 'BinaryCheckBox', 27, 'RTD 12', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('_49RTDConfigVie1:Name', 2, 'RTDGroup1.Label', '600390125', 'Text', 'RTD Group 1 Name', 1, 6, '', '', 1),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD1', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 1', 1, 6, 'RTDBitList', '0', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD2', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 2', 1, 6, 'RTDBitList', '1', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD3', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 3', 1, 6, 'RTDBitList', '2', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD4', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 4', 1, 6, 'RTDBitList', '3', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD5', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 5', 1, 6, 'RTDBitList', '4', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD6', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 6', 1, 6, 'RTDBitList', '5', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD7', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 7', 1, 6, 'RTDBitList', '6', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD8', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 8', 1, 6, 'RTDBitList', '7', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD9', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 9', 1, 6, 'RTDBitList', '8', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD10', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 10', 1, 6, 'RTDBitList', '9', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD11', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 11', 1, 6, 'RTDBitList', '10', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup1RTD12', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 1 RTD 12', 1, 6, 'RTDBitList', '11', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD1', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 1', 1, 6, 'RTDBitList', '12', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD2', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 2', 1, 6, 'RTDBitList', '13', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD3', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 3', 1, 6, 'RTDBitList', '14', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD4', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 4', 1, 6, 'RTDBitList', '15', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD5', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 5', 1, 6, 'RTDBitList', '16', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD6', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 6', 1, 6, 'RTDBitList', '17', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD7', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 7', 1, 6, 'RTDBitList', '18', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD8', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 8', 1, 6, 'RTDBitList', '19', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD9', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 9', 1, 6, 'RTDBitList', '20', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD10', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 10', 1, 6, 'RTDBitList', '21', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD11', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 11', 1, 6, 'RTDBitList', '22', 0),
    ('_49RTDConfigVie1:ConfigGroupGroup2RTD12', 2, 'RTDConfiguration_1.RTD1', '600390110', 'Count', 'Module 2 RTD 12', 1, 6, 'RTDBitList', '23', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('RTDGroup1.Label', 'RTD GROUP 1'), ('RTDConfiguration_1.RTD1', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.36', 'RTD Group Configuration (49RTD-1)', '_49RTDConfigView', '1', '_49RTDConfigController', 0);

-- DNP analog input scaling (BaslerIXSATROScreenLibrary DnpScalingView with BaslerIXSATROScreenLibrary DnpAnalogInputScalingController: shut while the style has no DNP;
-- each analog point's scale factor, "point:factor,..." in DNPDefaultAIScalingFactor, a point left out keeps its table scale).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DNPDefaultAIScalingFactor', 2, 'DNPDefaultAIScalingFactor', '600170004', 'Text', 'DNP Analog Input Scale Factors', 1, 7, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DNPDefaultAIScalingFactor', '0:1,1:1,2:1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.18', 'DNP Analog Input Scaling', 'DnpScalingView', '', 'DnpAnalogInputScalingController', 0);

-- IP settings (generated EthernetView, the plug-in's EthernetController; Domain IEthernetApp keys). An address is kept
-- as the number IpAddressControl.DeviceData takes, its first part the high byte (192.168.0.10 = 3232235530).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('IPAddress', 'IPAddress', 'IPAddress', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EthernetView___:UseDHCP', 2, 'Network.EnableDHCP', '600110003', 'OnOff', 'Use DHCP', 1, 6, 'OnOffList', 1),
    ('EthernetView___:IP', 2, 'Network.IP', '600110000', 'IPAddress', 'IP Address', 1, 6, '', 1),
    ('EthernetView___:Subnet', 2, 'Network.Subnet', '600110002', 'IPAddress', 'Subnet Mask', 1, 6, '', 1),
    ('EthernetView___:Gateway', 2, 'Network.Gateway', '600110001', 'IPAddress', 'Default Gateway', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Network.EnableDHCP', '0'), ('Network.IP', '3232235530'),
    ('Network.Subnet', '4294967040'), ('Network.Gateway', '3232235521');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EthernetView', '', 1, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('EthernetView', 'Ethernet', 'GroupBox', 0, 'IP Settings', -1, 'M'),
    ('EthernetView', 'Ethernet.UseDHCP', 'CheckBox', 1, 'Use DHCP', -1, 'M'),
    ('EthernetView', 'Ethernet.IPLabel', 'Label', 2, 'IP Address', -1, 'M'),
    ('EthernetView', 'Ethernet.IP', 'IpAddressControl', 3, 'IP Address', -1, 'M'),
    ('EthernetView', 'Ethernet.SubnetLabel', 'Label', 4, 'Subnet Mask', -1, 'M'),
    ('EthernetView', 'Ethernet.Subnet', 'IpAddressControl', 5, 'Subnet Mask', -1, 'M'),
    ('EthernetView', 'Ethernet.GatewayLabel', 'Label', 6, 'Default Gateway', -1, 'M'),
    ('EthernetView', 'Ethernet.Gateway', 'IpAddressControl', 7, 'Default Gateway', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.20', 'IP Settings', 'EthernetView', '', 'EthernetController', 0);

-- Clock (BaslerIXSATROScreenLibrary ClockView, the plug-in's ClockController): NTP, IRIG-B and DNP ranked for time updates (the priorities
-- above), three NTP servers, the IRIG standard, the time and date formats, UTC offset
-- and the DST rule.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('UtcHour', 'UtcHour', 'Single', '-12', '14', '1', 'None'),
    ('UtcMinute', 'UtcMinute', 'Single', '-59', '59', '1', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('TimeFormatList', 0, '0', '12 Hour'), ('TimeFormatList', 1, '1', '24 Hour'),
    ('DateFormatList', 0, '0', 'MM-dd-yyyy'), ('DateFormatList', 1, '1', 'dd-MM-yyyy'),
    ('DstList', 0, '0', 'Disabled'), ('DstList', 1, '1', 'Floating Dates'), ('DstList', 2, '2', 'Fixed Dates'),
    ('TimeRefList', 0, '0', 'Local'), ('TimeRefList', 1, '1', 'UTC'),
    ('IrigList', 0, '0', 'Without Year'), ('IrigList', 1, '1', 'With Year');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('ClockView______:uiTimeFormat', 2, 'Clock.TimeFormat', '600190000', 'List', 'Time Format', 1, 6, 'TimeFormatList', '', 1),
    ('ClockView______:uiDateFormat', 2, 'Clock.DateFormat', '600190001', 'List', 'Date Format', 1, 6, 'DateFormatList', '', 1),
    ('ClockView______:uiUtcOffsetHour', 2, 'Clock.UtcOffsetHour', '600190002', 'UtcHour', 'UTC Offset Hours', 1, 6, '', '', 1),
    ('ClockView______:uiUtcOffsetMinute', 2, 'Clock.UtcOffsetMinute', '600190003', 'UtcMinute', 'UTC Offset Minutes', 1, 6, '', '', 1),
    ('ClockView______:uiDstConfig', 2, 'Clock.DstConfig', '600190004', 'List', 'Daylight Saving Time', 1, 6, 'DstList', '', 1),
    ('ClockView______:uiLocal', 2, 'Clock.TimeReference', '600190005', 'List', 'DST Time Reference Local', 1, 6, 'TimeRefList', '0', 1),
    ('ClockView______:uiUtc', 2, 'Clock.TimeReference', '600190005', 'List', 'DST Time Reference UTC', 1, 6, 'TimeRefList', '1', 1),
    ('ClockView______:uiIRIGwithoutYear', 2, 'Clock.IrigStandard', '600190006', 'List', 'IRIG-B Without Year', 1, 6, 'IrigList', '0', 1),
    ('ClockView______:uiIRIGwithYear', 2, 'Clock.IrigStandard', '600190006', 'List', 'IRIG-B With Year', 1, 6, 'IrigList', '1', 1),
    ('ClockView______:uiNtpAddr1', 2, 'Clock.NtpServer1', '600190007', 'IPAddress', 'NTP Server 1', 1, 6, '', '', 1),
    ('ClockView______:uiNtpAddr2', 2, 'Clock.NtpServer2', '600190008', 'IPAddress', 'NTP Server 2', 1, 6, '', '', 1),
    ('ClockView______:uiNtpAddr3', 2, 'Clock.NtpServer3', '600190009', 'IPAddress', 'NTP Server 3', 1, 6, '', '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Clock.TimeFormat', '1'), ('Clock.DateFormat', '0'), ('Clock.UtcOffsetHour', '0'),
    ('Clock.UtcOffsetMinute', '0'), ('Clock.DstConfig', '0'), ('Clock.TimeReference', '0'), ('Clock.IrigStandard', '0'),
    ('Clock.NtpServer1', '0'), ('Clock.NtpServer2', '0'), ('Clock.NtpServer3', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.21', 'Clock', 'ClockView', '', 'ClockController', 0);

-- Access (generated AccessView, the plug-in's AccessController): the access timeout, login limits and the alarm
-- and target reset levels, editable only by an administrator while no live connection is valid.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('AccessTimeout', 'AccessTimeout', 'UINT16', '10', '3600', '1', 'None'),
    ('LoginCount', 'LoginCount', 'Byte', '1', '20', '1', 'None'),
    ('ResetAccess', 'ResetAccess', 'Byte', '0', '7', '1', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AccessView_____:Timeout', 2, 'Access.Timeout', '600191000', 'AccessTimeout', 'Access Timeout', 1, 7, '', 1),
    ('AccessView_____:login_attempts', 2, 'Access.LoginAttempts', '600191001', 'LoginCount', 'Login Attempts', 1, 7, '', 1),
    ('AccessView_____:login_time_window', 2, 'Access.LoginTimeWindow', '600191002', 'AccessTimeout', 'Login Time Window', 1, 7, '', 1),
    ('AccessView_____:login_lockout_time', 2, 'Access.LoginLockoutTime', '600191003', 'AccessTimeout', 'Login Lockout Time', 1, 7, '', 1),
    ('AccessView_____:AlarmReset', 2, 'Access.AlarmReset', '600191004', 'ResetAccess', 'Alarm Reset Access', 1, 7, '', 1),
    ('AccessView_____:TargetReset', 2, 'Access.TargetReset', '600191005', 'ResetAccess', 'Target Reset Access', 1, 7, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Access.Timeout', '300'), ('Access.LoginAttempts', '3'),
    ('Access.LoginTimeWindow', '60'), ('Access.LoginLockoutTime', '60'), ('Access.AlarmReset', '0'), ('Access.TargetReset', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AccessView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AccessView', 'Access', 'GroupBox', 0, 'Access', -1, 'M'),
    ('AccessView', 'Access.Timeout', 'NumericTextBox', 1, 'Access Timeout', -1, 'M'),
    ('AccessView', 'Access.login_attempts', 'NumericTextBox', 2, 'Login Attempts', -1, 'M'),
    ('AccessView', 'Access.login_time_window', 'NumericTextBox', 3, 'Login Time Window', -1, 'M'),
    ('AccessView', 'Access.login_lockout_time', 'NumericTextBox', 4, 'Login Lockout Time', -1, 'M'),
    ('AccessView', 'Access.AlarmReset', 'NumericTextBox', 5, 'Alarm Reset Access', -1, 'M'),
    ('AccessView', 'Access.TargetReset', 'NumericTextBox', 6, 'Target Reset Access', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.22', 'Access', 'AccessView', '', 'AccessController', 0);

-- Sequence of events (BaslerIXSATROScreenLibrary SOEConfigView, the plug-in's SOEConfigController over BaslerIXSATROScreenLibrary BaseSOEConfigController): the
-- points it may record under their headers (SOEFilterList, names of AllBinaryPoints), checked by the record mask bits.
CREATE TABLE SOEFilterList (ID INTEGER NOT NULL PRIMARY KEY, ParentID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO SOEFilterList (ID, ParentID, Name, Description) VALUES
    (1, 0, 'header', 'Contact Inputs'), (2, 1, 'EXPANDEDCONTACTINPUTS_IN10', 'Input 10'), (3, 1, 'EXPANDEDCONTACTINPUTS_IN5', 'Input 5');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('SOEConfigView__:uiSOEPoints', 2, 'SOE.RecordMask', '600192000', 'File', 'Sequence of Events Record Mask', 1, 6, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SOE.RecordMask', '8000000000000000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.23', 'Sequence of Events', 'SOEConfigView', '', 'SOEConfigController', 0);

-- Front panel (generated FrontPanelView, the plug-in's FrontPanelSettingsController, whose screens' sub-screens may be
-- chosen one by one): the scrolling screens tree (HMIScrollList; NodeData = the bit of FrontPanel.ScrollList).
CREATE TABLE HMIScrollList (TreeAddress TEXT NOT NULL PRIMARY KEY, NodeData TEXT NOT NULL DEFAULT '',
    ApplicationField TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1);
INSERT INTO HMIScrollList (TreeAddress, NodeData, TreeNodeName) VALUES
    ('1', '0,1', 'Metering'), ('1.1', '0', 'Currents'), ('1.2', '1', 'Voltages'), ('2', '2', 'Status');
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('BpiMask', 'BpiMask', 'ByteArray', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FrontPanelView_:ScrollSettings', 2, 'FrontPanel.ScrollList', '600193000', 'BpiMask', 'Front Panel Scrolling Screens', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('FrontPanel.ScrollList', '00');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FrontPanelView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FrontPanelView', 'Scroll', 'GroupBox', 0, 'Scrolling Screens', -1, 'M'),
    ('FrontPanelView', 'Scroll.ScrollSettings', 'HMICheckedTreeView', 1, '', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.24', 'Front Panel', 'FrontPanelView', '', 'FrontPanelSettingsController', 0);

-- Per-unit bases (generated ConversionsView, the plug-in's ConversionsController): MVA and kV line-to-line bases are
-- set; the phase and ground current bases and the line-to-neutral bases follow from them on screen.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('MVA', 'MVA', 'MVA'), ('KiloVolts', 'kV', 'kV');
INSERT INTO Strings (Name, English) VALUES ('MVA', 'MVA'), ('kV', 'kV');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MVA', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'MVA'),
    ('KiloVolts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'KiloVolts');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MvaBase', 'MvaBase', 'Single', '0', '1000', '0.1', 'MVA', 'MVA'),
    ('KvBase', 'KvBase', 'Single', '0', '1000', '0.01', 'KiloVolts', 'KiloVolts'),
    ('IBase', 'IBase', 'Single', '0', '100000', '0.1', 'Amps', 'MeterAmps');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ConversionsView:MvaBase', 2, 'Conversions.MvaBase', '600194000', 'MvaBase', 'MVA Base', 1, 6, '', 1),
    ('ConversionsView:_3PhaseKvllBase', 2, 'Conversions.PhaseKvllBase', '600194001', 'KvBase', 'Phase kV L-L Base', 1, 6, '', 1),
    ('ConversionsView:_3PhaseKvlnBase', 2, 'Conversions.PhaseKvlnBase', '600194002', 'KvBase', 'Phase kV L-N Base', 1, 6, '', 1),
    ('ConversionsView:_3PhaseIbase', 2, 'Conversions.PhaseIbase', '600194003', 'IBase', 'Phase Current Base', 1, 6, '', 1),
    ('ConversionsView:IgCtKvllBase', 2, 'Conversions.IgKvllBase', '600194004', 'KvBase', 'Ground CT kV L-L Base', 1, 6, '', 1),
    ('ConversionsView:IgCtKvlnBase', 2, 'Conversions.IgKvlnBase', '600194005', 'KvBase', 'Ground CT kV L-N Base', 1, 6, '', 0),
    ('ConversionsView:IgCtIbase', 2, 'Conversions.IgIbase', '600194006', 'IBase', 'Ground Current Base', 1, 6, '', 1),
    ('ConversionsView:Vx1VtKvllBase', 2, 'Conversions.VxKvllBase', '600194007', 'KvBase', 'Aux VT kV L-L Base', 1, 6, '', 1),
    ('ConversionsView:Vx1VtKvlnBase', 2, 'Conversions.VxKvlnBase', '600194008', 'KvBase', 'Aux VT kV L-N Base', 1, 6, '', 1),
    ('ConversionsView:Vx1VtIbase', 2, 'Conversions.VxIbase', '600194009', 'IBase', 'Aux VT Current Base', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Conversions.MvaBase', '100'), ('Conversions.PhaseKvllBase', '138'),
    ('Conversions.PhaseKvlnBase', '79.67'), ('Conversions.PhaseIbase', '418.4'), ('Conversions.IgKvllBase', '138'),
    ('Conversions.IgKvlnBase', '79.67'), ('Conversions.IgIbase', '418.4'), ('Conversions.VxKvllBase', '138'),
    ('Conversions.VxKvlnBase', '79.67'), ('Conversions.VxIbase', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ConversionsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('ConversionsView', 'Bases', 'GroupBox', 0, 'Per Unit Bases', -1, 'M'),
    ('ConversionsView', 'Bases.MvaBase', 'NumericTextBox', 1, 'MVA Base', -1, 'M'),
    ('ConversionsView', 'Bases._3PhaseKvllBase', 'NumericTextBox', 2, 'Phase kV L-L', -1, 'M'),
    ('ConversionsView', 'Bases._3PhaseKvlnBase', 'NumericTextBox', 3, 'Phase kV L-N', -1, 'M'),
    ('ConversionsView', 'Bases._3PhaseIbase', 'NumericTextBox', 4, 'Phase Current', -1, 'M'),
    ('ConversionsView', 'Bases.IgCtKvllBase', 'NumericTextBox', 5, 'Ground CT kV L-L', -1, 'M'),
    ('ConversionsView', 'Bases.IgCtKvlnBase', 'NumericTextBox', 6, 'Ground CT kV L-N', -1, 'M'),
    ('ConversionsView', 'Bases.IgCtIbase', 'NumericTextBox', 7, 'Ground Current', -1, 'M'),
    ('ConversionsView', 'Bases.Vx1VtKvllBase', 'NumericTextBox', 8, 'Aux VT kV L-L', -1, 'M'),
    ('ConversionsView', 'Bases.Vx1VtKvlnBase', 'NumericTextBox', 9, 'Aux VT kV L-N', -1, 'M'),
    ('ConversionsView', 'Bases.Vx1VtIbase', 'NumericTextBox', 10, 'Aux VT Current', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.25', 'Per Unit Conversions', 'ConversionsView', '', 'ConversionsController', 0);

-- User LEDs and logic labels (generated UserLEDView / LogicLabelView, the plug-in's UserLEDController and
-- LogicLabelController): names kept in the settings file, sent only by Upload Settings (the note under the title).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('UserLEDView____:LED1Label', 2, 'UserLED.LED1Label', '600195000', 'Text', 'User LED 1 Label', 1, 6, '', 1),
    ('UserLEDView____:LED2Label', 2, 'UserLED.LED2Label', '600195001', 'Text', 'User LED 2 Label', 1, 6, '', 1),
    ('LogicLabelView_:Input1Label', 2, 'LogicLabels.Input1', '600196000', 'Text', 'Input 1 Label', 1, 6, '', 1),
    ('LogicLabelView_:Output1Label', 2, 'LogicLabels.Output1', '600196001', 'Text', 'Output 1 Label', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('UserLED.LED1Label', 'USER LED 1'), ('UserLED.LED2Label', 'USER LED 2'),
    ('LogicLabels.Input1', 'INPUT 1'), ('LogicLabels.Output1', 'OUTPUT 1');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('UserLEDView', '', 1, 1, 0), ('LogicLabelView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('UserLEDView', 'LEDs', 'GroupBox', 1, 'LED Labels', -1, 'M'),
    ('UserLEDView', 'LEDs.LED1Label', 'TextBox', 2, 'LED 1', -1, 'M'),
    ('UserLEDView', 'LEDs.LED2Label', 'TextBox', 3, 'LED 2', -1, 'M'),
    ('LogicLabelView', 'Labels', 'GroupBox', 1, 'Labels', -1, 'M'),
    ('LogicLabelView', 'Labels.Input1Label', 'TextBox', 2, 'Input 1', -1, 'M'),
    ('LogicLabelView', 'Labels.Output1Label', 'TextBox', 3, 'Output 1', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.26', 'User LEDs', 'UserLEDView', '', 'UserLEDController', 0),
    ('1.27', 'Logic Labels', 'LogicLabelView', '', 'LogicLabelController', 0);

-- Small live meters (generated views; each value a text read live, keys 4090xxxxx): device info, demands (their Edit
-- buttons open the demand editors), energy (its Edit button opens the energy editor), power quality dips and swells,
-- harmonic currents of CT circuit 1 and 2 (BaslerIXSATROScreenLibrary-style current meters: CT 2 only where the application and style give
-- a second CT set), recloser, sync, breaker and lockout status.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('MeterText', 'MeterText', 'String', '', '', '', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('StationName', 2, 'StationName', '500100001', 'Text', 'Station ID', 1, 6, '', 1),
    ('UserProgrammableLabels.UserID', 2, 'UserProgrammableLabels.UserID', '500100002', 'Text', 'User ID', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('StationName', 'STATION'), ('UserProgrammableLabels.UserID', 'USER');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('DeviceName', ''), ('StationName', ''), ('UserProgrammableLabels.UserID', '');
WITH m(view, ctl, text, nr) AS (VALUES
        ('MeterDemandCurrent', 'Present', 'Present (A)', 10), ('MeterDemandCurrent', 'Peak', 'Peak (A)', 11),
        ('MeterDemandWatt', 'Present', 'Present (W)', 20), ('MeterDemandWatt', 'Peak', 'Peak (W)', 21),
        ('MeterDemandVar', 'Present', 'Present (var)', 30), ('MeterDemandVar', 'Peak', 'Peak (var)', 31),
        ('MeterDemandVA', 'Present', 'Present (VA)', 40), ('MeterDemandVA', 'Peak', 'Peak (VA)', 41),
        ('MeterEnergy', 'WattHours', 'kWh', 50), ('MeterEnergy', 'VarHours', 'kvarh', 51),
        ('MeterPQDipSwell', 'DipCount', 'Dip Count', 60), ('MeterPQDipSwell', 'SwellCount', 'Swell Count', 61),
        ('MeterPQHarmCur', 'IATHD', 'Ia THD', 70), ('MeterPQHarmCur', 'IBTHD', 'Ib THD', 71), ('MeterPQHarmCur', 'ICTHD', 'Ic THD', 72),
        ('MeterRecloser', 'ShotCount', 'Shot Count', 80), ('MeterRecloser', 'State', 'State', 81),
        ('MeterSync', 'SlipFreq', 'Slip Frequency', 90), ('MeterSync', 'PhaseAngle', 'Phase Angle', 91), ('MeterSync', 'VoltageDiff', 'Voltage Difference', 92),
        ('MeterBreakerStatus', 'BreakerState', 'Breaker', 100), ('MeterBreakerStatus', 'OperationCount', 'Operations', 101),
        ('MeterLockoutStatus', 'Lockout86', '86 Lockout', 110)),
    s(view, suffix) AS (SELECT DISTINCT view, '' FROM m WHERE view <> 'MeterPQHarmCur' UNION ALL VALUES ('MeterPQHarmCur', '1'), ('MeterPQHarmCur', '2'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(m.view || '_______________', 1, 15) || s.suffix || ':' || m.ctl, 2, m.view || s.suffix || '.' || m.ctl,
        CAST(409000000 + 1000 * (CASE s.suffix WHEN '2' THEN 1 ELSE 0 END) + m.nr AS TEXT), 'MeterText', m.text, 1, 0, '', 0
    FROM m JOIN s ON s.view = m.view;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4090%';
-- The device info meter shows the versions the device reports on connect.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDeviceInfo:AppVersion', 2, 'AppVersionInfo', '2147549220', 'MeterText', 'Application Version', 1, 0, '', 0),
    ('MeterDeviceInfo:BootCodeVersion', 2, 'BootVersionInfo', '2147549222', 'MeterText', 'Boot Code Version', 1, 0, '', 0),
    ('MeterDeviceInfo:LangModuleVersion', 2, 'LanguageModuleVersion', '2147549227', 'MeterText', 'Language Module Version', 1, 0, '', 0);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterDeviceInfo', '', 0, 0, 0), ('MeterDemandCurrent', '', 0, 0, 0), ('MeterDemandWatt', '', 0, 0, 0),
    ('MeterDemandVar', '', 0, 0, 0), ('MeterDemandVA', '', 0, 0, 0), ('MeterEnergy', '', 0, 0, 0),
    ('MeterPQDipSwell', '', 0, 0, 0), ('MeterPQHarmCur', '', 0, 0, 0), ('MeterRecloser', '', 0, 0, 0),
    ('MeterSync', '', 0, 0, 0), ('MeterBreakerStatus', '', 0, 0, 0), ('MeterLockoutStatus', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDeviceInfo', 'DeviceInfo', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.StyleNumber', 'MeterValue', 1, 'Style Number', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceID', 'DataLabel', 2, 'Device ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.StationID', 'DataLabel', 3, 'Station ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.UserID', 'DataLabel', 4, 'User ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.AppVersion', 'MeterValue', 5, 'Application Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.BootCodeVersion', 'MeterValue', 6, 'Boot Code Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.LangModuleVersion', 'MeterValue', 7, 'Language Module Version', -1, 'M'),
    ('MeterEnergy', 'Energy', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergy', 'Energy.WattHours', 'MeterValue', 1, 'kWh', -1, 'M'),
    ('MeterEnergy', 'Energy.VarHours', 'MeterValue', 2, 'kvarh', -1, 'M'),
    ('MeterEnergy', 'Energy.EditButton', 'Button', 3, 'Edit', -1, 'M'),
    ('MeterPQDipSwell', 'PQ', 'GroupBox', 0, 'Power Quality', -1, 'M'),
    ('MeterPQDipSwell', 'PQ.DipCount', 'MeterValue', 1, 'Dip Count', -1, 'M'),
    ('MeterPQDipSwell', 'PQ.SwellCount', 'MeterValue', 2, 'Swell Count', -1, 'M'),
    ('MeterPQDipSwell', 'PQ.DipStatus', 'LED', 3, 'Dip', -1, 'M'),
    ('MeterPQDipSwell', 'PQ.SwellStatus', 'LED', 4, 'Swell', -1, 'M'),
    ('MeterPQHarmCur', 'Harmonics', 'GroupBox', 0, 'Current THD', -1, 'M'),
    ('MeterPQHarmCur', 'Harmonics.IATHD', 'MeterValue', 1, 'Ia THD', -1, 'M'),
    ('MeterPQHarmCur', 'Harmonics.IBTHD', 'MeterValue', 2, 'Ib THD', -1, 'M'),
    ('MeterPQHarmCur', 'Harmonics.ICTHD', 'MeterValue', 3, 'Ic THD', -1, 'M'),
    ('MeterRecloser', 'Recloser', 'GroupBox', 0, 'Recloser', -1, 'M'),
    ('MeterRecloser', 'Recloser.ShotCount', 'MeterValue', 1, 'Shot Count', -1, 'M'),
    ('MeterRecloser', 'Recloser.State', 'MeterValue', 2, 'State', -1, 'M'),
    ('MeterSync', 'Sync', 'GroupBox', 0, 'Sync', -1, 'M'),
    ('MeterSync', 'Sync.SlipFreq', 'MeterValue', 1, 'Slip Frequency', -1, 'M'),
    ('MeterSync', 'Sync.PhaseAngle', 'MeterValue', 2, 'Phase Angle', -1, 'M'),
    ('MeterSync', 'Sync.VoltageDiff', 'MeterValue', 3, 'Voltage Difference', -1, 'M'),
    ('MeterBreakerStatus', 'Breaker', 'GroupBox', 0, 'Breaker Status', -1, 'M'),
    ('MeterBreakerStatus', 'Breaker.BreakerState', 'MeterValue', 1, 'Breaker', -1, 'M'),
    ('MeterBreakerStatus', 'Breaker.OperationCount', 'MeterValue', 2, 'Operations', -1, 'M'),
    ('MeterLockoutStatus', 'Lockout', 'GroupBox', 0, 'Lockout Status', -1, 'M'),
    ('MeterLockoutStatus', 'Lockout.Lockout86', 'MeterValue', 1, '86 Lockout', -1, 'M');
WITH d(v, t) AS (VALUES ('MeterDemandCurrent', 'Demand Current'), ('MeterDemandWatt', 'Demand Real Power'),
        ('MeterDemandVar', 'Demand Reactive Power'), ('MeterDemandVA', 'Demand Apparent Power'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT v, 'Demand', 'GroupBox', 0, t, -1, 'M' FROM d
    UNION ALL SELECT substr(SettingName, 1, instr(SettingName, '.') - 1), 'Demand.' || substr(ObjectID, 17), 'MeterValue',
        CAST(SettingKey AS INTEGER) % 10 + 1, Description, -1, 'M' FROM ObjectDefinitions WHERE SettingName LIKE 'MeterDemand%'
    UNION ALL SELECT v, 'Demand.EditButton', 'Button', 3, 'Edit', -1, 'M' FROM d;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.1.2', 'Breaker Status', 'MeterBreakerStatus', '', 'MeterBreakerStatusController'),
    ('1.1.3', 'Lockout Status', 'MeterLockoutStatus', '', 'MeterLockoutStatusController'),
    ('1.6', 'Device Info', 'MeterDeviceInfo', '', 'MeterDeviceInfoController'),
    ('1.7', 'Demand', '', '', ''),
    ('1.7.1', 'Demand Current', 'MeterDemandCurrent', '', 'MeterDemandCurrentController'),
    ('1.7.2', 'Demand Real Power', 'MeterDemandWatt', '', 'MeterDemandWattController'),
    ('1.7.3', 'Demand Reactive Power', 'MeterDemandVar', '', 'MeterDemandVarController'),
    ('1.7.4', 'Demand Apparent Power', 'MeterDemandVA', '', 'MeterDemandVAController'),
    ('1.8', 'Energy', 'MeterEnergy', '', 'MeterEnergyController'),
    ('1.9', 'Power Quality', 'MeterPQDipSwell', '', 'MeterPQDipSwellController'),
    ('1.10', 'Harmonic Currents CT 1', 'MeterPQHarmCur', '1', 'MeterPQHarmCurController'),
    ('1.11', 'Harmonic Currents CT 2', 'MeterPQHarmCur', '2', 'MeterPQHarmCurController'),
    ('1.12', 'Recloser', 'MeterRecloser', '', 'MeterRecloserController'),
    ('1.13', 'Sync', 'MeterSync', '', 'MeterSyncController');

-- Motor recording (generated MotorRecordView, the plug-in's MotorRecordController): the sample interval in seconds;
-- the record length shown beside it is six samples in minutes.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('MotorRecordIntervalList', 0, '0', '10'), ('MotorRecordIntervalList', 1, '1', '30'), ('MotorRecordIntervalList', 2, '2', '60'),
    ('MotorRecordIntervalList', 3, '3', '300'), ('MotorRecordIntervalList', 4, '4', '600');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MotorRecordView:Interval', 2, 'MotorRecord.Interval', '600197000', 'List', 'Motor Record Interval (s)', 1, 6, 'MotorRecordIntervalList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('MotorRecord.Interval', '2');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MotorRecordView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MotorRecordView', 'Recording', 'GroupBox', 0, 'Motor Recording', -1, 'M'),
    ('MotorRecordView', 'Recording.Interval', 'ComboBox', 1, 'Interval (s)', -1, 'M'),
    ('MotorRecordView', 'Recording.RecordLength', 'ReadOnlyTextBox', 2, 'Record Length (min)', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.28', 'Motor Recording', 'MotorRecordView', '', 'MotorRecordController', 0);

-- Motor meters (generated views, keys 4091xxxxx): motor alarms with their reset, start data (the longest start as
-- minutes:seconds), total starts and running time; each Edit button opens its editor.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterMotor_____:ThermalCapacity', 2, 'MotorMetering.ThermalCapacity', '409100000', 'MeterText', 'Thermal Capacity Used', 1, 0, '', 0),
    ('MeterMotor_____:TimeToTrip', 2, 'MotorMetering.TimeToTrip', '409100001', 'MeterText', 'Time to Trip', 1, 0, '', 0),
    ('MeterMotorStart:MaxVoltStart', 2, 'MaintenanceMotorData.MaxVoltStart', '409100010', 'MeterText', 'Max Start Voltage', 1, 0, '', 0),
    ('MeterMotorStart:MaxCurStart', 2, 'MaintenanceMotorData.MaxCurStart', '409100011', 'MeterText', 'Max Start Current', 1, 0, '', 0),
    ('MaintenanceMotorData.MaxDurStartMin', 2, 'MaintenanceMotorData.MaxDurStartMin', '409100012', 'MeterText', 'Longest Start Minutes', 1, 0, '', 0),
    ('MaintenanceMotorData.MaxDurStartSecs', 2, 'MaintenanceMotorData.MaxDurStartSecs', '409100013', 'MeterText', 'Longest Start Seconds', 1, 0, '', 0),
    ('MeterMotorTotal:TotSucNormStarts', 2, 'MotorStarts.TotSucNormStarts', '409100020', 'MeterText', 'Successful Normal Starts', 1, 0, '', 0),
    ('MeterMotorTotal:TotFailNormStarts', 2, 'MotorStarts.TotFailNormStarts', '409100021', 'MeterText', 'Failed Normal Starts', 1, 0, '', 0),
    ('MeterMotorRunTi:Hours', 2, 'MotorRunTime.Hours', '409100030', 'MeterText', 'Running Hours', 1, 0, '', 0),
    ('MeterMotorRunTi:Minutes', 2, 'MotorRunTime.Minutes', '409100031', 'MeterText', 'Running Minutes', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4091%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterMotor', '', 0, 0, 0), ('MeterMotorStartData', '', 0, 0, 0), ('MeterMotorTotalStarts', '', 0, 0, 0),
    ('MeterMotorRunTime', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterMotor', 'MotorGroup', 'GroupBox', 0, 'Motor', -1, 'M'),
    ('MeterMotor', 'MotorGroup.ThermalCapacity', 'MeterValue', 1, 'Thermal Capacity Used', -1, 'M'),
    ('MeterMotor', 'MotorGroup.TimeToTrip', 'MeterValue', 2, 'Time to Trip', -1, 'M'),
    ('MeterMotor', 'ResetGroup', 'GroupBox', 3, 'Reset', -1, 'M'),
    ('MeterMotor', 'ResetGroup.ResetButton', 'Button', 4, 'Reset Thermal Capacity', -1, 'M'),
    ('MeterMotorStartData', 'StartData', 'GroupBox', 0, 'Motor Start Data', -1, 'M'),
    ('MeterMotorStartData', 'StartData.MaxVoltStart', 'MeterValue', 1, 'Max Start Voltage', -1, 'M'),
    ('MeterMotorStartData', 'StartData.MaxCurStart', 'MeterValue', 2, 'Max Start Current', -1, 'M'),
    ('MeterMotorStartData', 'StartData.DurationLevel', 'MeterValue', 3, 'Longest Start (m:ss)', -1, 'M'),
    ('MeterMotorStartData', 'StartData.EditButton', 'Button', 4, 'Edit', -1, 'M'),
    ('MeterMotorTotalStarts', 'Starts', 'GroupBox', 0, 'Motor Total Starts', -1, 'M'),
    ('MeterMotorTotalStarts', 'Starts.TotSucNormStarts', 'MeterValue', 1, 'Successful Normal Starts', -1, 'M'),
    ('MeterMotorTotalStarts', 'Starts.TotFailNormStarts', 'MeterValue', 2, 'Failed Normal Starts', -1, 'M'),
    ('MeterMotorTotalStarts', 'Starts.EditButton', 'Button', 3, 'Edit', -1, 'M'),
    ('MeterMotorRunTime', 'RunTime', 'GroupBox', 0, 'Motor Running Time', -1, 'M'),
    ('MeterMotorRunTime', 'RunTime.Hours', 'MeterValue', 1, 'Hours', -1, 'M'),
    ('MeterMotorRunTime', 'RunTime.Minutes', 'MeterValue', 2, 'Minutes', -1, 'M'),
    ('MeterMotorRunTime', 'RunTime.EditButton', 'Button', 3, 'Edit', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.14', 'Motor', '', '', ''),
    ('1.14.1', 'Motor Alarms', 'MeterMotor', '', 'MeterMotorController'),
    ('1.14.2', 'Motor Start Data', 'MeterMotorStartData', '', 'MeterMotorStartDataController'),
    ('1.14.3', 'Motor Total Starts', 'MeterMotorTotalStarts', '', 'MeterMotorTotalStartsController'),
    ('1.14.4', 'Motor Running Time', 'MeterMotorRunTime', '', 'MeterMotorRunTimeController');

-- Differential and transformer damage meters (generated views, keys 4092xxxxx): the operate and restraint currents
-- with the neutral differential beside them (not in the motor application), the differential summary views and the
-- accumulated through-fault damage, whose Edit button opens its editor.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDiff______:IopA', 2, 'DiffMetering.IopA', '409200000', 'MeterText', 'Operate Current A', 1, 0, '', 0),
    ('MeterDiff______:IrestA', 2, 'DiffMetering.IrestA', '409200001', 'MeterText', 'Restraint Current A', 1, 0, '', 0),
    ('MeterDiff______:IopN', 2, 'DiffMetering.IopN', '409200002', 'MeterText', 'Neutral Operate Current', 1, 0, '', 0),
    ('MeterDifferenti:Iop', 2, 'DiffSummary.Iop', '409200010', 'MeterText', 'Operate Current', 1, 0, '', 0),
    ('MeterDiffMStyle:Iop', 2, 'DiffMStyle.Iop', '409200020', 'MeterText', 'Motor Differential Current', 1, 0, '', 0),
    ('TransformerDama:DamageA', 2, 'TransformerDamage.DamageA', '409200030', 'MeterText', 'Phase A Damage', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4092%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterDiff', '', 0, 0, 0), ('MeterDifferential', '', 0, 0, 0), ('MeterDiffMStyle', '', 0, 0, 0),
    ('TransformerDamage', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDiff', 'PhaseGroup', 'GroupBox', 0, 'Phase Differential', -1, 'M'),
    ('MeterDiff', 'PhaseGroup.IopA', 'MeterValue', 1, 'Iop A', -1, 'M'),
    ('MeterDiff', 'PhaseGroup.IrestA', 'MeterValue', 2, 'Irest A', -1, 'M'),
    ('MeterDiff', 'DiffGroup', 'GroupBox', 3, 'Neutral Differential', -1, 'M'),
    ('MeterDiff', 'DiffGroup.IopN', 'MeterValue', 4, 'Iop N', -1, 'M'),
    ('MeterDifferential', 'Differential', 'GroupBox', 0, 'Differential', -1, 'M'),
    ('MeterDifferential', 'Differential.Iop', 'MeterValue', 1, 'Iop', -1, 'M'),
    ('MeterDiffMStyle', 'Differential', 'GroupBox', 0, 'Motor Differential', -1, 'M'),
    ('MeterDiffMStyle', 'Differential.Iop', 'MeterValue', 1, 'Iop', -1, 'M'),
    ('TransformerDamage', 'Damage', 'GroupBox', 0, 'Transformer Damage', -1, 'M'),
    ('TransformerDamage', 'Damage.DamageA', 'MeterValue', 1, 'Phase A', -1, 'M'),
    ('TransformerDamage', 'Damage.EditButton', 'Button', 2, 'Edit', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.15', 'Differential', '', '', ''),
    ('1.15.1', 'Differential Currents', 'MeterDiff', '', 'MeterDiffController'),
    ('1.15.2', 'Differential Summary', 'MeterDifferential', '', 'MeterDifferentialController'),
    ('1.15.3', 'Motor Differential', 'MeterDiffMStyle', '', 'MeterDiffMStyleController'),
    ('1.16', 'Transformer Damage', 'TransformerDamage', '', 'TransformerDamageController');

-- Setting group control (generated SettingGroupControlView, the plug-in's SettingGroupControlController): the active
-- group, and buttons that force the relay into a group (asking first) or back to logic selection; enabled only while
-- connected and the group selection mode (the settings group screen's Mode, read live) is not 0.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('SGModeList', 0, '0', 'Disabled'), ('SGModeList', 1, '1', 'Enabled'),
    ('ForceGroupList', 0, '0', 'Logic'), ('ForceGroupList', 1, '1', 'SG0'), ('ForceGroupList', 2, '2', 'SG1'),
    ('ForceGroupList', 3, '3', 'SG2'), ('ForceGroupList', 4, '4', 'SG3');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('SettingsGroupVi:Mode', 2, 'SettingsGroup.Mode', '409300000', 'List', 'Setting Group Selection Mode', 1, 6, 'SGModeList', '', 1),
    ('SettingGroupCon:ActiveSettingsGroup', 2, 'SettingGroupControl.ActiveSettingsGroup', '409300001', 'MeterText', 'Active Setting Group', 1, 0, '', '', 0),
    ('SettingGroupCon:LogicButton', 2, 'SettingGroupControl.Force', '409300002', 'List', 'Force Logic', 1, 7, 'ForceGroupList', '0', 0),
    ('SettingGroupCon:SG0Button', 2, 'SettingGroupControl.Force', '409300002', 'List', 'Force SG0', 1, 7, 'ForceGroupList', '1', 0),
    ('SettingGroupCon:SG1Button', 2, 'SettingGroupControl.Force', '409300002', 'List', 'Force SG1', 1, 7, 'ForceGroupList', '2', 0),
    ('SettingGroupCon:SG2Button', 2, 'SettingGroupControl.Force', '409300002', 'List', 'Force SG2', 1, 7, 'ForceGroupList', '3', 0),
    ('SettingGroupCon:SG3Button', 2, 'SettingGroupControl.Force', '409300002', 'List', 'Force SG3', 1, 7, 'ForceGroupList', '4', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SettingsGroup.Mode', '0');
-- Groups 1 to 3's monitors, switch times and thresholds (the general and system summaries' setting group LEDs read
-- them with the mode; no screen of the tree shows them): keys as the PCS-250's at 4093000xx, the monitors' numbers as
-- the summaries' short names.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('SGMonitorList', 0, '0', 'Manual'), ('SGMonitorList', 1, '1', '791'), ('SGMonitorList', 2, '2', '792'),
    ('SGMonitorList', 3, '3', '793'), ('SGMonitorList', 4, '4', '794'), ('SGMonitorList', 5, '5', 'IG'),
    ('SGMonitorList', 6, '6', 'IP'), ('SGMonitorList', 7, '7', 'IN'), ('SGMonitorList', 8, '8', 'IQ'), ('SGMonitorList', 9, '9', '60FL');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SettingsGroupVi:SG1Monitor', 2, 'SettingsGroup.SG1Monitor', '409300006', 'List', 'SG1 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG1SwitchTime', 2, 'SettingsGroup.SG1SwitchTime', '409300007', 'Time', 'SG1 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG1SwitchThreshold', 2, 'SettingsGroup.SG1SwitchThreshold', '409300008', 'Pickup', 'SG1 Switch Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG2Monitor', 2, 'SettingsGroup.SG2Monitor', '409300011', 'List', 'SG2 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG2SwitchTime', 2, 'SettingsGroup.SG2SwitchTime', '409300012', 'Time', 'SG2 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG2SwitchThreshold', 2, 'SettingsGroup.SG2SwitchThreshold', '409300013', 'Pickup', 'SG2 Switch Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG3Monitor', 2, 'SettingsGroup.SG3Monitor', '409300016', 'List', 'SG3 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG3SwitchTime', 2, 'SettingsGroup.SG3SwitchTime', '409300017', 'Time', 'SG3 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG3SwitchThreshold', 2, 'SettingsGroup.SG3SwitchThreshold', '409300018', 'Pickup', 'SG3 Switch Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('SettingsGroup.SG1Monitor', '0'), ('SettingsGroup.SG1SwitchTime', '0'), ('SettingsGroup.SG1SwitchThreshold', '0'),
    ('SettingsGroup.SG2Monitor', '0'), ('SettingsGroup.SG2SwitchTime', '0'), ('SettingsGroup.SG2SwitchThreshold', '0'),
    ('SettingsGroup.SG3Monitor', '0'), ('SettingsGroup.SG3SwitchTime', '0'), ('SettingsGroup.SG3SwitchThreshold', '0');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('SettingGroupControl.ActiveSettingsGroup', '0', 0, ''), ('SettingGroupControl.Force', '0', 0, ''), ('SettingsGroup.Mode', '0', 1, '0+');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SettingGroupControlView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SettingGroupControlView', 'SettingGroupControl', 'GroupBox', 0, 'Setting Group Control', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.ActiveSettingsGroup', 'MeterValue', 1, 'Active Setting Group', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.LogicButton', 'Button', 2, 'Logic', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG0Button', 'Button', 3, 'SG0', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG1Button', 'Button', 4, 'SG1', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG2Button', 'Button', 5, 'SG2', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG3Button', 'Button', 6, 'SG3', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.17', 'Setting Group Control', 'SettingGroupControlView', '', 'SettingGroupControlController');

-- Remote RTD inputs meter (generated MeterRTDInputs, MeterRTDInputsController, keys 4094xxxxx): the two remote RTD
-- modules' temperatures, module 2's box set beside module 1's.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRTDInputs_:RTD1_1', 2, 'RTDMetering.Module1RTD1', '409400000', 'MeterText', 'Module 1 RTD 1', 1, 0, '', 0),
    ('MeterRTDInputs_:RTD1_2', 2, 'RTDMetering.Module1RTD2', '409400001', 'MeterText', 'Module 1 RTD 2', 1, 0, '', 0),
    ('MeterRTDInputs_:RTD2_1', 2, 'RTDMetering.Module2RTD1', '409400010', 'MeterText', 'Module 2 RTD 1', 1, 0, '', 0),
    ('MeterRTDInputs_:RTD2_2', 2, 'RTDMetering.Module2RTD2', '409400011', 'MeterText', 'Module 2 RTD 2', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4094%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRTDInputs', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterRTDInputs', 'RTDGRP1', 'GroupBox', 0, 'Remote RTD Module 1', -1, 'M'),
    ('MeterRTDInputs', 'RTDGRP1.RTD1_1', 'MeterValue', 1, 'RTD 1', -1, 'M'),
    ('MeterRTDInputs', 'RTDGRP1.RTD1_2', 'MeterValue', 2, 'RTD 2', -1, 'M'),
    ('MeterRTDInputs', 'RTDGRP2', 'GroupBox', 3, 'Remote RTD Module 2', -1, 'M'),
    ('MeterRTDInputs', 'RTDGRP2.RTD2_1', 'MeterValue', 4, 'RTD 1', -1, 'M'),
    ('MeterRTDInputs', 'RTDGRP2.RTD2_2', 'MeterValue', 5, 'RTD 2', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.18', 'Remote RTD Inputs', 'MeterRTDInputs', '', 'MeterRTDInputsController');

-- Learned motor data and motor RTD data meters (generated views, keys 4095xxxxx): the average start as
-- minutes:seconds and a value per RTD group named by the group's label (RTDGroup1-7.Label); the RTD data meter's
-- Edit button opens its editor.
WITH g(n, k) AS (VALUES (2, '600390126'), (3, '600390127'), (4, '600390128'), (5, '600390138'), (6, '600390139'), (7, '600390140'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RTDGroup' || n || '.Label', 2, 'RTDGroup' || n || '.Label', k, 'Text', 'RTD Group ' || n || ' Name', 1, 6, '', 1 FROM g;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'RTD GROUP ' || substr(SettingName, 9, 1) FROM ObjectDefinitions
    WHERE SettingName LIKE 'RTDGroup_.Label' AND SettingName <> 'RTDGroup1.Label';
WITH RECURSIVE g(n) AS (SELECT 1 UNION ALL SELECT n + 1 FROM g WHERE n < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'LearnedMotorDat:RTDGroup' || n, 2, 'LearnedMotorData.RTDGroup' || n, CAST(409500000 + n AS TEXT), 'MeterText', 'RTD Group ' || n, 1, 0, '', 0 FROM g
    UNION ALL SELECT 'MeterMotorRTDDa:Group' || n, 2, 'MotorRTDData.Group' || n, CAST(409500010 + n AS TEXT), 'MeterText', 'RTD Group ' || n, 1, 0, '', 0 FROM g;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LearnedMotorData.AvgStartDurMin', 2, 'LearnedMotorData.AvgStartDurMin', '409500020', 'MeterText', 'Average Start Minutes', 1, 0, '', 0),
    ('LearnedMotorData.AvgStartDurSec', 2, 'LearnedMotorData.AvgStartDurSec', '409500021', 'MeterText', 'Average Start Seconds', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4095%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('LearnedMotorData', '', 0, 0, 0), ('MeterMotorRTDData', '', 0, 0, 0);
WITH RECURSIVE g(n) AS (SELECT 1 UNION ALL SELECT n + 1 FROM g WHERE n < 7)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'LearnedMotorData', 'Learned', 'GroupBox', 0, 'Learned Motor Data', -1, 'M'
    UNION ALL SELECT 'LearnedMotorData', 'Learned.StartDuration', 'MeterValue', 1, 'Average Start Duration', -1, 'M'
    UNION ALL SELECT 'LearnedMotorData', 'Learned.RTDGroup' || n, 'MeterValue', 1 + n, 'RTD Group ' || n, -1, 'M' FROM g
    UNION ALL SELECT 'MeterMotorRTDData', 'RTDData', 'GroupBox', 0, 'Motor RTD Data', -1, 'M'
    UNION ALL SELECT 'MeterMotorRTDData', 'RTDData.Group' || n || 'Lbl', 'Label', 2 * n - 1, 'RTD Group ' || n, -1, 'M' FROM g
    UNION ALL SELECT 'MeterMotorRTDData', 'RTDData.Group' || n, 'MeterValue', 2 * n, 'Max Temperature', -1, 'M' FROM g
    UNION ALL SELECT 'MeterMotorRTDData', 'RTDData.EditButton', 'Button', 15, 'Edit', -1, 'M';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.14.5', 'Learned Motor Data', 'LearnedMotorData', '', 'LearnedMotorDataController'),
    ('1.14.6', 'Motor RTD Data', 'MeterMotorRTDData', '', 'MeterMotorRTDDataController');

-- Power meter (generated MeterPower, MeterPowerController, keys 4096xxxxx): per phase and total the power factor,
-- marked LAG or LEAD by the sign of its var value while it is between 0.0001 and 0.995, and the var value.
WITH p(ph, nr) AS (VALUES ('A', 0), ('B', 1), ('C', 2), ('Total', 3))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterPower_____:Pf' || ph, 2, 'PowerMetering.Pf' || ph, CAST(409600000 + nr AS TEXT), 'MeterText', 'PF ' || ph, 1, 0, '', 0 FROM p
    UNION ALL SELECT 'MeterPower_____:VarPM' || ph, 2, 'PowerMetering.Var' || ph, CAST(409600010 + nr AS TEXT), 'MeterText', 'var ' || ph, 1, 0, '', 0 FROM p;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey LIKE '4096%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterPower', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterPower', 'PfGroup', 'GroupBox', 0, 'Power Factor', -1, 'M'
    UNION ALL SELECT 'MeterPower', 'VarGroup', 'GroupBox', 10, 'Reactive Power', -1, 'M'
    UNION ALL SELECT 'MeterPower', CASE WHEN substr(ObjectID, 17, 2) = 'Pf' THEN 'PfGroup.' ELSE 'VarGroup.' END || substr(ObjectID, 17), 'MeterValue',
        CAST(SettingKey AS INTEGER) - 409600000 + 1, Description, -1, 'M' FROM ObjectDefinitions WHERE SettingKey LIKE '4096%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.19', 'Power', 'MeterPower', '', 'MeterPowerController');

-- Indicator status and motor status meters (generated MeterIndicatorStatus and MeterMotorStatus, the plug-in's
-- controllers): LED containers on the live bit field (AllBitsBitmap), each LED lit from the binary point its
-- controller names (indicators 4416-4422, captioned by the live labels 600390129-600390135; the motor's restart
-- inhibit, 49TC and 49RTD pickup points), described by the container's bit list.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Bitmap', 'Bitmap', 'ByteArray', '', '', '', '');
WITH b(list, nr, bit, text) AS (VALUES
        ('IndicatorBitList', 0, 4416, 'Indicator 1'), ('IndicatorBitList', 1, 4417, 'Indicator 2'), ('IndicatorBitList', 2, 4418, 'Indicator 3'),
        ('IndicatorBitList', 3, 4419, 'Indicator 4'), ('IndicatorBitList', 4, 4420, 'Indicator 5'), ('IndicatorBitList', 5, 4421, 'Indicator 6'),
        ('IndicatorBitList', 6, 4422, 'Indicator 7'),
        ('MotorStatusBitList', 0, 3367, 'Motor Stopped'), ('MotorStatusBitList', 1, 3365, 'Motor Starting'),
        ('MotorStatusBitList', 2, 3366, 'Motor Running'), ('MotorStatusBitList', 3, 3650, 'Overload'),
        ('MotorStatusBitList', 4, 3364, 'Lockout'), ('MotorStatusBitList', 5, 3393, 'RTD Alarm'),
        ('MotorStatusBitList', 6, 3368, 'Start Blocked'), ('MotorStatusBitList', 7, 3653, 'Hot/Cold'))
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) SELECT list, nr, CAST(bit AS TEXT), text FROM b;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AllBitsBitmap', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'All Binary Points', 1, 0, '', 0),
    ('MeterIndicatorS:IndicatorStatusLEDs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Indicator Status', 1, 0, 'IndicatorBitList', 0),
    ('MeterMotorStatu:MotorStausLEDS', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Motor Status', 1, 0, 'MotorStatusBitList', 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'IndicatorLabels.Indicator' || i, 2, 'IndicatorLabels.Indicator' || i, CAST(600390128 + i AS TEXT), 'Text', 'Indicator ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'INDICATOR ' || substr(SettingName, 26) FROM ObjectDefinitions WHERE SettingName LIKE 'IndicatorLabels.%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'IndicatorLabels.%'
    UNION ALL SELECT 'AllBitsBitmap', hex(zeroblob(600)), 0, '';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterIndicatorStatus', 'meter', 0, 0, 0), ('MeterMotorStatus', 'meter', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterIndicatorStatus', 'IndicatorStatusLEDs', 'LEDcontainer', 0, 'Indicator Status', -1, 'M'
    UNION ALL SELECT 'MeterIndicatorStatus', 'IndicatorStatusLEDs.IndicatorStatusLEDsIndicator' || i, 'LED', i, 'Indicator ' || i, -1, 'M' FROM n
    UNION ALL SELECT 'MeterMotorStatus', 'MotorStausLEDS', 'LEDcontainer', 0, 'Motor Status', -1, 'M'
    UNION ALL SELECT 'MeterMotorStatus', 'MotorStausLEDS.MotorStausLEDS' || replace(replace(Description, ' ', ''), '/', ''), 'LED', 1 + SortOrder, Description, -1, 'M'
        FROM ListMapping WHERE Name = 'MotorStatusBitList';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.1.4', 'Indicator Status', 'MeterIndicatorStatus', '', 'MeterIndicatorStatusController'),
    ('1.14.7', 'Motor Status', 'MeterMotorStatus', '', 'MeterMotorStatusController');

-- Remote analog inputs meter (generated MeterAnalogInputs, the plug-in's MeterAnalogInputsController, keys 4098xxxxx):
-- four inputs per remote module, as many as the module's type settings (506c0000, c = channel 0-7), each described
-- by its live label (AnalogInputLabels.Label<module>-<input>, keys 600440000-600440007).
WITH RECURSIVE c(n) AS (SELECT 0 UNION ALL SELECT n + 1 FROM c WHERE n < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RemoteAnalogInput' || n || '.ModuleType', 2, 'RemoteAnalogInput' || n || '.ModuleType', CAST(506000000 + 10000 * n AS TEXT), 'List',
        'Module ' || (n / 4 + 1) || ' Input ' || (n % 4 + 1) || ' Type', 1, 6, 'AnalogInputTypeList', 1 FROM c
    UNION ALL SELECT 'AnalogInputLabels.Label' || (n / 4 + 1) || '-' || (n % 4 + 1), 2, 'AnalogInputLabels.Label' || (n / 4 + 1) || '-' || (n % 4 + 1),
        CAST(600440000 + n AS TEXT), 'Text', 'Module ' || (n / 4 + 1) || ' Input ' || (n % 4 + 1) || ' Label', 1, 6, '', 1 FROM c
    UNION ALL SELECT 'MeterAnalogInpu:Module' || (n / 4 + 1) || 'Input' || (n % 4 + 1), 2, 'AnalogInputMetering.Module' || (n / 4 + 1) || 'Input' || (n % 4 + 1),
        CAST(409800000 + n AS TEXT), 'MeterText', 'Module ' || (n / 4 + 1) || ' Input ' || (n % 4 + 1), 1, 0, '', 0 FROM c;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'RemoteAnalogInput_.ModuleType'
    UNION ALL SELECT SettingName, 'ANALOG ' || substr(SettingName, 24) FROM ObjectDefinitions WHERE SettingName LIKE 'AnalogInputLabels.Label%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'AnalogInputLabels.Label%'
    UNION ALL SELECT SettingName, '0', 0, '' FROM ObjectDefinitions WHERE SettingKey LIKE '4098%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterAnalogInputs', '', 0, 0, 0);
WITH RECURSIVE c(n) AS (SELECT 0 UNION ALL SELECT n + 1 FROM c WHERE n < 7)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterAnalogInputs', 'Module' || m, 'GroupBox', 10 * m, 'Remote Module ' || m, -1, 'M' FROM (SELECT 1 AS m UNION ALL SELECT 2)
    UNION ALL SELECT 'MeterAnalogInputs', 'Module' || (n / 4 + 1) || '.Module' || (n / 4 + 1) || 'Input' || (n % 4 + 1), 'MeterValue',
        10 * (n / 4 + 1) + n % 4 + 1, 'Input ' || (n % 4 + 1), -1, 'M' FROM c;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.20', 'Remote Analog Inputs', 'MeterAnalogInputs', '', 'MeterAnalogInputsController');

-- Remote analog outputs meter (generated MeterAnalogOutputs, the plug-in's MeterAnalogOutputsController, keys
-- 4099xxxxx): four outputs per remote module, as many as the module's type settings (507c0000, c = channel 0-7),
-- each described by the parameter it sends (AnalogOutputConfig<c+1>.ParamSelection, 507c0007), read live.
WITH RECURSIVE c(n) AS (SELECT 0 UNION ALL SELECT n + 1 FROM c WHERE n < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'AnalogOutputConfig' || (n + 1) || '.Type', 2, 'AnalogOutputConfig' || (n + 1) || '.Type', CAST(507000000 + 10000 * n AS TEXT), 'List',
        'Module ' || (n / 4 + 1) || ' Output ' || (n % 4 + 1) || ' Type', 1, 6, 'AnalogInputTypeList', 1 FROM c
    UNION ALL SELECT 'AnalogOutputConfig' || (n + 1) || '.ParamSelection', 2, 'AnalogOutputConfig' || (n + 1) || '.ParamSelection',
        CAST(507000007 + 10000 * n AS TEXT), 'List', 'Module ' || (n / 4 + 1) || ' Output ' || (n % 4 + 1) || ' Parameter', 1, 6, 'AnalogOutputParamList', 1 FROM c
    UNION ALL SELECT 'MeterAnalogOutp:Module' || (n / 4 + 1) || 'Output' || (n % 4 + 1), 2, 'AnalogOutputMetering.Module' || (n / 4 + 1) || 'Output' || (n % 4 + 1),
        CAST(409900000 + n AS TEXT), 'MeterText', 'Module ' || (n / 4 + 1) || ' Output ' || (n % 4 + 1), 1, 0, '', 0 FROM c;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'AnalogOutputConfig%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, '0', 1, '0+' FROM ObjectDefinitions WHERE SettingName LIKE 'AnalogOutputConfig%.ParamSelection'
    UNION ALL SELECT SettingName, '0', 0, '' FROM ObjectDefinitions WHERE SettingKey LIKE '4099%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterAnalogOutputs', '', 0, 0, 0);
WITH RECURSIVE c(n) AS (SELECT 0 UNION ALL SELECT n + 1 FROM c WHERE n < 7)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterAnalogOutputs', 'Module' || m, 'GroupBox', 10 * m, 'Remote Module ' || m, -1, 'M' FROM (SELECT 1 AS m UNION ALL SELECT 2)
    UNION ALL SELECT 'MeterAnalogOutputs', 'Module' || (n / 4 + 1) || '.Module' || (n / 4 + 1) || 'Output' || (n % 4 + 1), 'MeterValue',
        10 * (n / 4 + 1) + n % 4 + 1, 'Output ' || (n % 4 + 1), -1, 'M' FROM c;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.21', 'Remote Analog Outputs', 'MeterAnalogOutputs', '', 'MeterAnalogOutputsController');

-- Contact inputs and output labels (Domain's IIoApp: AppCommonKeys.InputLabels/InputOnLabels/InputOffLabels, inputs 1-4
-- then 5-10; OutputLabels, OUTA first then OUT1-OUT8): device settings, read live at connect.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10),
     k(SettingName, SettingKey, Description) AS (
        SELECT 'ContactInputs.Label' || i, CAST(CASE WHEN i <= 4 THEN 600390016 + i ELSE 600390084 + i END AS TEXT), 'Input ' || i || ' Label' FROM n
        UNION ALL SELECT 'ContactInputs.OnLabel' || i, CAST(CASE WHEN i <= 4 THEN 600390026 + i ELSE 600390096 + i END AS TEXT), 'Input ' || i || ' Energized Label' FROM n
        UNION ALL SELECT 'ContactInputs.OffLabel' || i, CAST(CASE WHEN i <= 4 THEN 600390036 + i ELSE 600390108 + i END AS TEXT), 'Input ' || i || ' De-Energized Label' FROM n
        UNION ALL SELECT 'ContactOutputs.Label' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END,
            CAST(CASE WHEN i = 1 THEN 600390026 WHEN i <= 6 THEN 600390019 + i ELSE 600390088 + i END AS TEXT),
            'Output ' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END || ' Label' FROM n WHERE i <= 9)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, SettingKey, 'Text', Description, 1, 6, '', 1 FROM k;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'ContactInputs.Label' || i, 'INPUT ' || i FROM n
    UNION ALL SELECT 'ContactInputs.OnLabel' || i, 'ON' FROM n
    UNION ALL SELECT 'ContactInputs.OffLabel' || i, 'OFF' FROM n
    UNION ALL SELECT 'ContactOutputs.Label' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END, 'OUT' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END FROM n WHERE i <= 9;
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'ContactInputs.%' OR SettingName LIKE 'ContactOutputs.%';

-- Contact inputs meter (generated MeterInputs, the plug-in's MeterInputsController over BaslerIXSATROScreenLibrary's): a row per input (its
-- number, live label, LED on its binary point from AppCommonBinaryPoints.InputBits, on/off label), all in the view's LED
-- container on the live bit field. Case J shuts inputs 5-7, and 8-10 too with contact I/O option 3 or 4.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterInputs____:LedContainer', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Inputs', 1, 0, '', 0);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterInputs', 'meter', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterInputs', 'HeaderStaticLabel', 'Label', 0, 'Physical Input', -1, 'M'
    UNION ALL SELECT 'MeterInputs', 'HeaderLabel', 'Label', 1, 'Input Label', -1, 'M'
    UNION ALL SELECT 'MeterInputs', 'HeaderStatus', 'Label', 2, '', -1, 'M'
    UNION ALL SELECT 'MeterInputs', 'HeaderStateLabel', 'Label', 3, 'Status', -1, 'M'
    UNION ALL SELECT 'MeterInputs', 'Input' || i || 'StaticLabel', 'Label', 4 * i, 'Input #' || i, -1, 'M' FROM n
    UNION ALL SELECT 'MeterInputs', 'Input' || i || 'Label', 'Label', 4 * i + 1, '', -1, 'M' FROM n
    UNION ALL SELECT 'MeterInputs', 'Input' || i || 'Status', 'LED', 4 * i + 2, '', -1, 'M' FROM n
    UNION ALL SELECT 'MeterInputs', 'Input' || i || 'StateLabel', 'Label', 4 * i + 3, '', -1, 'M' FROM n;

-- Alarms and targets (BaslerIXSATROScreenLibrary's designer MeterAlarms and MeterTargets, the plug-in's MeterAlarmsController and
-- MeterTargetsController): each list reads its group's queue key (the next active binary point on each read, 0 after
-- the last) and shows the point's description; the logic alarm group only from logic CC 10. The device answers the
-- queue keys 0 until an alarm is active.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('MeterAlarms____:uiMajorAlarmsList', 5, 'MeterAlarms.Major', '600290005', 'Count', 'Major Alarms', 1, 0, '**ALLBINARYPOINTS**', 1),
    ('MeterAlarms____:uiMinorAlarmsList', 5, 'MeterAlarms.Minor', '600300005', 'Count', 'Minor Alarms', 1, 0, '**ALLBINARYPOINTS**', 1),
    ('MeterAlarms____:uiLogicAlarmsList', 5, 'MeterAlarms.Logic', '600330005', 'Count', 'Logic Alarms', 1, 0, '**ALLBINARYPOINTS**', 1),
    ('MeterTargets___:uiTargetsList', 5, 'MeterTargets.Active', '600310005', 'Count', 'Targets', 1, 0, '**ALLBINARYPOINTS**', 1);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('MeterAlarms.Major', '0'), ('MeterAlarms.Minor', '0'), ('MeterAlarms.Logic', '0'), ('MeterTargets.Active', '0');
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AlarmMajor.QueueBPI', '0'), ('AlarmMinor.QueueBPI', '0'), ('AlarmLogic.QueueBPI', '0'), ('Target.QueueBPI', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.1.5', 'Contact Inputs', 'MeterInputs', '', 'MeterInputsController'),
    ('1.1.6', 'Alarms', 'MeterAlarms', '', 'MeterAlarmsController'),
    ('1.1.7', 'Targets', 'MeterTargets', '', 'MeterTargetsController');

-- Output override (the plug-in's designer OutputOverrideMeterView, OutputOverrideController): per output (OUTA, OUT1-OUT8)
-- an override toggle and an action (its list and its button send the same key; live values, not file settings); its
-- lights and toggles follow the outputs' binary points in the live bit field. Outputs 7-9 only with case J and contact
-- I/O option 1 or 2.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 9)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'OutputOverrideM:Output' || i || 'Control', 5, 'OutputOverride.Output' || i || 'Control', CAST(700800000 + i AS TEXT), 'List', 'Output ' || i || ' Override', 1, 7, '', 0 FROM n
    UNION ALL SELECT 'OutputOverrideM:Output' || i || 'ActionList', 5, 'OutputOverride.Output' || i || 'Action', CAST(700800010 + i AS TEXT), 'List', 'Output ' || i || ' Action', 1, 7, 'OutputActionList', 0 FROM n
    UNION ALL SELECT 'OutputOverrideM:Output' || i || 'ActionButton', 5, 'OutputOverride.Output' || i || 'Action', CAST(700800010 + i AS TEXT), 'List', 'Output ' || i || ' Action', 1, 7, 'OutputActionList', 0 FROM n
    UNION ALL SELECT 'OutputOverrideM:LedContainer', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Output Override', 1, 0, '', 0;
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'OutputOverride.Output%';
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('OutputActionList', 0, '0', 'Open'), ('OutputActionList', 1, '1', 'Close'), ('OutputActionList', 2, '2', 'Pulse');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.22', 'Output Override', 'OutputOverrideMeterView', '', 'OutputOverrideController');

-- Current phasors (BaslerIXSATROScreenLibrary's designer MeterPhasorView, the plug-in's MeterCurrentPhasorController; Domain's IMeterPhasorApp
-- names the keys by view suffix): CT circuit 1 primary (PriC) and secondary (SecC) magnitudes with their angles, CT
-- circuit 2 likewise (Pr2C, Se2C; shut outside the motor application); full scale from the nominal current and CT ratio
-- read live at connect (ThreePhaseBus1.Irated, as the code names the nominal current; ThreePhaseBus1.CtPrimary).
WITH q(nr, q) AS (VALUES (0, 'IA'), (1, 'IB'), (2, 'IC'), (3, 'I1'), (4, 'I2'), (5, '3I0')),
     m(SettingName, SettingKey, Description) AS (
        SELECT 'ThreePhaseBusMeter1.' || q || '_Pri', 410100000 + nr, q || ' Primary' FROM q
        UNION ALL SELECT 'ThreePhaseBusMeter1.' || q || '_Mag', 410100010 + nr, q || ' Secondary' FROM q
        UNION ALL SELECT 'ThreePhaseBusMeter1.' || q || '_Angle', 410100020 + nr, q || ' Angle' FROM q
        UNION ALL SELECT 'PhaseCurrentMeterPri2.' || q, 410200000 + nr, q || ' Primary (CT 2)' FROM q
        UNION ALL SELECT 'PhaseCurrentMeterMag2.' || q, 410200010 + nr, q || ' Secondary (CT 2)' FROM q
        UNION ALL SELECT 'PhaseCurrentMeterAng2.' || q, 410200020 + nr, q || ' Angle (CT 2)' FROM q)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, CAST(SettingKey AS TEXT), 'MeterText', Description, 1, 0, '', 0 FROM m;
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, '0', 0, '' FROM ObjectDefinitions WHERE SettingKey LIKE '4101000__' OR SettingKey LIKE '4102000__'
    UNION ALL SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName IN ('ThreePhaseBus1.Irated', 'ThreePhaseBus1.CtPrimary');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.23', 'Current Phasors', '', '', ''),
    ('1.23.1', 'Current Phasors CT 1 Primary', 'MeterPhasorView', 'PriC', 'MeterCurrentPhasorController'),
    ('1.23.2', 'Current Phasors CT 1 Secondary', 'MeterPhasorView', 'SecC', 'MeterCurrentPhasorController'),
    ('1.23.3', 'Current Phasors CT 2 Primary', 'MeterPhasorView', 'Pr2C', 'MeterCurrentPhasorController'),
    ('1.23.4', 'Current Phasors CT 2 Secondary', 'MeterPhasorView', 'Se2C', 'MeterCurrentPhasorController');

-- Voltage and power phasors (BaslerIXSATROScreenLibrary's designer MeterPhasorView with its MeterPriVoltagePhasorController,
-- MeterSecVoltagePhasorController and MeterPowerPhasorController; Domain's IMeterPhasorApp names the keys): the phase,
-- line and sequence voltages of the phase VT, primary (_Pri) and secondary (_Mag), with their angles, the auxiliary
-- voltage (bus meter 2, phase A), and each phase's and the total watts and vars; full scale from the nominal voltages,
-- VT ratios and nominal current read live at connect.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterVoltage', 'MeterVoltage', 'Single', '', '', '', 'Volts', 'Volts'),
    ('MeterAngle', 'MeterAngle', 'Single', '', '', '', 'Degrees', 'Degrees'),
    ('MeterPower', 'MeterPower', 'Single', '', '', '', 'Watts', 'None');
WITH q(nr, q) AS (VALUES (0, 'VA'), (1, 'VB'), (2, 'VC'), (3, 'VAB'), (4, 'VBC'), (5, 'VCA'), (6, 'V1'), (7, 'V2'), (8, '3V0')),
     p(nr, p) AS (VALUES (0, 'WATTA_AVG'), (1, 'VARA_AVG'), (2, 'WATTB_AVG'), (3, 'VARB_AVG'), (4, 'WATTC_AVG'), (5, 'VARC_AVG'),
        (6, 'TOTAL_WATTS_METER'), (7, 'TOTAL_VARS_METER')),
     m(SettingName, SettingKey, ElementAttribute, Description) AS (
        SELECT 'ThreePhaseBusMeter1.' || q || '_Pri', 410100030 + nr, 'MeterVoltage', q || ' Primary' FROM q
        UNION ALL SELECT 'ThreePhaseBusMeter1.' || q || '_Mag', 410100040 + nr, 'MeterVoltage', q || ' Secondary' FROM q
        UNION ALL SELECT 'ThreePhaseBusMeter1.' || q || '_Angle', 410100050 + nr, 'MeterAngle', q || ' Angle' FROM q
        UNION ALL VALUES ('ThreePhaseBusMeter2.VA_Pri', 410300000, 'MeterVoltage', 'Vx Primary'),
            ('ThreePhaseBusMeter2.VA_Mag', 410300010, 'MeterVoltage', 'Vx Secondary'), ('ThreePhaseBusMeter2.VA_Angle', 410300020, 'MeterAngle', 'Vx Angle')
        UNION ALL SELECT 'ThreePhaseBusMeter1.' || p, 410100060 + nr, 'MeterPower', replace(replace(p, '_AVG', ''), '_METER', '') FROM p)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, CAST(SettingKey AS TEXT), ElementAttribute, Description, 1, 0, '', 0 FROM m;
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, '0', 0, '' FROM ObjectDefinitions WHERE SettingKey GLOB '4101000[3-6]?' OR SettingKey GLOB '4103000?0'
    UNION ALL SELECT SettingName, Data, 1, '0+' FROM DefaultSettings
        WHERE SettingName IN ('ThreePhaseBus1.Vrated', 'ThreePhaseBus1.PtPrimary', 'ThreePhaseBus2.Vrated', 'ThreePhaseBus2.PtPrimary');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.29', 'Voltage and Power Phasors', '', '', ''),
    ('1.29.1', 'Voltage Phasors Primary', 'MeterPhasorView', 'PriV', 'MeterPriVoltagePhasorController'),
    ('1.29.2', 'Voltage Phasors Secondary', 'MeterPhasorView', 'SecV', 'MeterSecVoltagePhasorController'),
    ('1.29.3', 'Power Phasors', 'MeterPhasorView', 'Pwr', 'MeterPowerPhasorController');

-- BESTsrvr status meter (the plug-in's designer MeterBestsrvrView, MeterBestsrvrController): the certificate and key
-- statuses (valid when the device answers a single NUL) and the two servers' tunnel lights, read live by the names the
-- controller gives while the screen is metered (keys not named by the code). They are not connect-time reads: a key
-- the device does not answer fails the whole 30-key custom-read packet it travels in, emptying the others.
WITH s(ctl, n, k, e, d) AS (VALUES
        ('uiCertFileStatus', 'LDAPSSLClient.TLSCertificateFileStatus', 600470000, 'MeterText', 'Certificate File'),
        ('uiPrivateKeyStatus', 'LDAPSSLClient.TLSPrivateKeyStatus', 600470001, 'MeterText', 'Private Key'),
        ('uiCA1Status', 'LDAPSSLClient.TLSCA1Status_GG', 600470002, 'MeterText', 'CA Certificate 1'),
        ('uiCA2Status', 'LDAPSSLClient.TLSCA2Status_GG', 600470003, 'MeterText', 'CA Certificate 2'),
        ('uiConnectionStatus1', 'LocalConnect.BESTsrvr1TunConnStatus_GG', 600470010, 'Count', 'Server 1 Connection'),
        ('uiConnectionStatus2', 'LocalConnect.BESTsrvr2TunConnStatus_GG', 600470011, 'Count', 'Server 2 Connection'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterBestsrvrVi:' || ctl, 5, n, CAST(k AS TEXT), e, d, 1, 0, '', 0 FROM s;
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, CASE ElementAttribute WHEN 'MeterText' THEN '' ELSE '0' END FROM ObjectDefinitions WHERE ObjectID LIKE 'MeterBestsrvrVi:%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.24', 'BESTsrvr', 'MeterBestsrvrView', '', 'MeterBestsrvrController');

-- Security settings (AppSecurity.GetSettingNames, AppCommonKeys; sent and read by Upload/Download Security, the access
-- levels of the serial port set from USB's before an upload, AppRules.PreAccessSecurityRules): 26 users (name
-- 600070000+3i, password +1, max access level +2), expiration days 600070120+i, unsecured/secured access levels per port
-- 600070081+2i / +1, access control 600070119 and 600070147-149, HMI log-in 600070150-151. A new file's first user is A
-- (password A, administrator), as the device stand-in's log-in.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('ExpirationDays', 'ExpirationDays', 'UINT16', '0', '999', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 25)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Access_Control.UserName' || (i + 1), 4, 'Access_Control.UserName' || (i + 1), CAST(600070000 + 3 * i AS TEXT), 'Text', 'User Name ' || (i + 1), 6, 6, '', 0 FROM n
    UNION ALL SELECT 'Access_Control.Password' || (i + 1), 4, 'Access_Control.Password' || (i + 1), CAST(600070001 + 3 * i AS TEXT), 'Password', 'Password ' || (i + 1), 6, 6, '', 0 FROM n
    UNION ALL SELECT 'Access_Control.MaxAccessLevel' || (i + 1), 4, 'Access_Control.MaxAccessLevel' || (i + 1), CAST(600070002 + 3 * i AS TEXT), 'AccessLevel', 'Max Access Level ' || (i + 1), 6, 6, '', 0 FROM n
    UNION ALL SELECT 'Access_Control.ExpirationDays' || (i + 1), 4, 'Access_Control.ExpirationDays' || (i + 1), CAST(600070120 + i AS TEXT), 'ExpirationDays', 'Expiration Days ' || (i + 1), 6, 6, '', 0 FROM n
    UNION ALL SELECT 'Access_Control.UnsecuredAccess' || (i + 1), 4, 'Access_Control.UnsecuredAccess' || (i + 1), CAST(600070081 + 2 * i AS TEXT), 'AccessLevel', 'Unsecured Access ' || (i + 1), 6, 6, '', 0 FROM n WHERE i < 15
    UNION ALL SELECT 'Access_Control.SecuredAccess' || (i + 1), 4, 'Access_Control.SecuredAccess' || (i + 1), CAST(600070082 + 2 * i AS TEXT), 'AccessLevel', 'Secured Access ' || (i + 1), 6, 6, '', 0 FROM n WHERE i < 15
    UNION ALL SELECT 'Access_Control.AccessControl' || (i + 1), 4, 'Access_Control.AccessControl' || (i + 1),
        CAST(CASE WHEN i = 0 THEN 600070119 ELSE 600070146 + i END AS TEXT), 'OnOff', 'Access Control ' || (i + 1), 6, 6, 'OnOffList', 0 FROM n WHERE i < 4
    UNION ALL SELECT 'Access_Control.HMILoginRequired' || (i + 1), 4, 'Access_Control.HMILoginRequired' || (i + 1), CAST(600070150 + i AS TEXT), 'OnOff', 'HMI Log-in Required ' || (i + 1), 6, 6, 'OnOffList', 0 FROM n WHERE i < 2;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE SettingName WHEN 'Access_Control.UserName1' THEN 'A' WHEN 'Access_Control.Password1' THEN 'A'
        WHEN 'Access_Control.MaxAccessLevel1' THEN '6' ELSE CASE WHEN ElementAttribute IN ('Text', 'Password') THEN '' ELSE '0' END END
    FROM ObjectDefinitions WHERE SettingName LIKE 'Access_Control.%';
-- The serial port's access levels, set in the live collection before a security upload.
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('Access_Control.UnsecuredAccess2', '0'), ('Access_Control.SecuredAccess2', '0');

-- BESTsrvr remote access (generated BestsrvrView, the plug-in's BestsrvrController): central log-in through the
-- BESTsrvr servers, their addresses and ports, the time-out, the cached log-in and its time (open only with a cached
-- log-in), and the server role name of each access level. Security settings (AppCommonKeys.BestsrvrKeys, read and
-- sent by Download/Upload Security from CC 14, AppSecurity.GetSettingNames), editable by an administrator when not live.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('BestsrvrLoginList', 0, '0', 'Disabled'), ('BestsrvrLoginList', 1, '1', 'Enabled');
WITH s(ctl, n, k, e, l, d) AS (VALUES
        ('AuthEnable', 'AuthEnable', '600070152', 'OnOff', 'OnOffList', 'BESTsrvr Authentication'),
        ('Server1GroupIp', 'Server1Ip', '600070153', 'IPAddress', '', 'Server 1 IP Address'),
        ('Server1GroupPort', 'Server1Port', '600070154', 'Port', '', 'Server 1 Port'),
        ('Server2GroupIp', 'Server2Ip', '600070155', 'IPAddress', '', 'Server 2 IP Address'),
        ('Server2GroupPort', 'Server2Port', '600070156', 'Port', '', 'Server 2 Port'),
        ('Timeout', 'Timeout', '600070157', 'AccessTimeout', '', 'Server Time-out'),
        ('Login', 'CachedLogin', '600070158', 'OnOff', 'BestsrvrLoginList', 'Cached Log-in'),
        ('Time', 'CachedLoginTime', '600070159', 'Minutes', '', 'Cached Log-in Time'),
        ('Read', 'ReadRole', '600070160', 'Text', '', 'Read Access Role'),
        ('Control', 'ControlRole', '600070161', 'Text', '', 'Control Access Role'),
        ('Operator', 'OperatorRole', '600070162', 'Text', '', 'Operator Access Role'),
        ('Setting', 'SettingRole', '600070163', 'Text', '', 'Setting Access Role'),
        ('Design', 'DesignRole', '600070164', 'Text', '', 'Design Access Role'),
        ('Administrator', 'AdministratorRole', '600240603', 'Text', '', 'Administrator Access Role'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'BestsrvrView___:' || ctl, 4, 'Bestsrvr.' || n, k, e, d, 6, 6, l, 0 FROM s;
WITH s(n, v) AS (VALUES ('AuthEnable', '0'), ('Server1Ip', '0'), ('Server1Port', '0'), ('Server2Ip', '0'), ('Server2Port', '0'),
        ('Timeout', '30'), ('CachedLogin', '0'), ('CachedLoginTime', '10'), ('ReadRole', 'READ'), ('ControlRole', 'CONTROL'),
        ('OperatorRole', 'OPERATOR'), ('SettingRole', 'SETTING'), ('DesignRole', 'DESIGN'), ('AdministratorRole', 'ADMINISTRATOR'))
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'Bestsrvr.' || n, v FROM s;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BestsrvrView', '', 1000, 420, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('BestsrvrView', 'EnableGroup', 'GroupBox', 0, 'BESTsrvr Remote Access', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.AuthEnable', 'ComboBox', 1, 'Authentication', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server1GroupIpLabel', 'Label', 2, 'Server 1 IP Address', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server1GroupIp', 'IpAddressControl', 3, 'Server 1 IP Address', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server1GroupPort', 'NumericTextBox', 4, 'Server 1 Port', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server2GroupIpLabel', 'Label', 5, 'Server 2 IP Address', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server2GroupIp', 'IpAddressControl', 6, 'Server 2 IP Address', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Server2GroupPort', 'NumericTextBox', 7, 'Server 2 Port', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Timeout', 'NumericTextBox', 8, 'Time-out (s)', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Login', 'ComboBox', 9, 'Cached Log-in', -1, 'M'),
    ('BestsrvrView', 'EnableGroup.Time', 'NumericTextBox', 10, 'Cached Log-in Time', -1, 'M'),
    ('BestsrvrView', 'AccessGroup', 'GroupBox', 11, 'Access Level Roles', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Read', 'TextBox', 12, 'Read', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Control', 'TextBox', 13, 'Control', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Operator', 'TextBox', 14, 'Operator', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Setting', 'TextBox', 15, 'Setting', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Design', 'TextBox', 16, 'Design', -1, 'M'),
    ('BestsrvrView', 'AccessGroup.Administrator', 'TextBox', 17, 'Administrator', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups, PrintScreen) VALUES
    ('1.29', 'BESTsrvr', 'BestsrvrView', '', 'BestsrvrController', 0, 0);

-- Style number (BaslerIXSATROScreenLibrary's designer StyleNumber, the plug-in's StyleNumberController): a part a character of the style after
-- "BE1-11" and its family letter (StyleIndex counts from character 7, StyleNumberController.StyleNumberFirstIndex); the
-- parts are the categories of BE1_11StyleCategory, their options the members of BE1_11Style (Category_Identifier); an
-- option marked hidden there has its identifier after "*" (kept in the style, not offered).
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'Application', 'Application', 0, 1, 'StyleNumber.Application'),
    (2, 'PhaseCT', 'Phase Current Inputs', 1, 1, 'StyleNumber.PhaseCurrent'),
    (3, 'GroundCT', 'Ground Current Inputs', 2, 1, 'StyleNumber.GroundCurrent'),
    (4, 'PowerSupply', 'Power Supply', 3, 1, 'StyleNumber.PowerSupply'),
    (5, 'RS485Port', 'RS-485 Port Protocol', 4, 1, 'StyleNumber.RS485'),
    (6, 'Ethernet', 'Ethernet Protocol', 5, 1, 'StyleNumber.Ethernet'),
    (7, 'Case', 'Case', 6, 1, 'StyleNumber.Case'),
    (8, 'AlarmContact', 'Contact I/O', 7, 1, 'StyleNumber.AlarmContact'),
    (9, 'Option1', 'Option 1', 8, 1, 'StyleNumber.Option1'),
    (10, 'NetworkConn', 'Network Connection', 9, 1, 'StyleNumber.NetworkConnection'),
    (11, 'Option3', 'Language', 10, 1, 'StyleNumber.Option3'),
    (12, 'Option2', 'Option 2', 11, 1, 'StyleNumber.Option2'),
    (13, 'Firmware', 'Firmware', 12, 2, 'StyleNumber.Firmware');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('StyleNumber.Application', 0, 'F', 'F', 'Feeder'), ('StyleNumber.Application', 1, 'I', 'I', 'Intertie'),
    ('StyleNumber.Application', 2, 'G', 'G', 'Generator'), ('StyleNumber.Application', 3, 'T', 'T', 'Transformer'),
    ('StyleNumber.Application', 4, 'M', 'M', 'Motor'),
    ('StyleNumber.PhaseCurrent', 0, '5', '5', 'CT 1: 5 A Nominal, CT 2: N/A'),
    ('StyleNumber.PhaseCurrent', 1, '6', '6', 'CT 1: 5 A Nominal, CT 2: 5 A Nominal'),
    ('StyleNumber.PhaseCurrent', 2, '1', '1', 'CT 1: 1 A Nominal, CT 2: N/A'),
    ('StyleNumber.PhaseCurrent', 3, '2', '2', 'CT 1: 1 A Nominal, CT 2: 1 A Nominal'),
    ('StyleNumber.GroundCurrent', 0, 'A', 'A', 'CT 1: 5 A Nominal, CT 2: N/A'),
    ('StyleNumber.GroundCurrent', 1, 'B', 'B', 'CT 1: 1 A Nominal, CT 2: N/A'),
    ('StyleNumber.GroundCurrent', 2, 'C', 'C', 'CT 1: 0.175 A SEF, CT 2: N/A'),
    ('StyleNumber.GroundCurrent', 3, 'D', 'D', 'CT 1: 5 A Nominal, CT 2: Nominal'),
    ('StyleNumber.GroundCurrent', 4, 'E', 'E', 'CT 1: 1 A Nominal, CT 2: 1 A Nominal'),
    ('StyleNumber.GroundCurrent', 5, 'F', 'F', 'CT 1: 0.175 A SEF, CT 2: 5 A Nominal'),
    ('StyleNumber.GroundCurrent', 6, 'G', 'G', 'CT 1: 0.175 A SEF, CT 2: 1 A Nominal'),
    ('StyleNumber.PowerSupply', 0, '1', '1', '48/125 V'), ('StyleNumber.PowerSupply', 1, '2', '2', '125/250 V'),
    ('StyleNumber.PowerSupply', 2, '3', '3', '24 Vdc'),
    ('StyleNumber.RS485', 0, 'N', 'N', 'None'), ('StyleNumber.RS485', 1, 'M', 'M', 'Modbus'), ('StyleNumber.RS485', 2, 'D', 'D', 'DNP 3.0'),
    ('StyleNumber.Ethernet', 0, '0', '0', 'No Ethernet'), ('StyleNumber.Ethernet', 1, '1', '1', 'BESTNet Only'),
    ('StyleNumber.Ethernet', 2, '2', '2', 'Modbus TCP with BESTNet Plus'), ('StyleNumber.Ethernet', 3, '3', '3', 'DNP 3.0 with BESTNet Plus'),
    ('StyleNumber.Ethernet', 4, '4', '4', 'Modbus TCP and DNP 3.0 with BESTNet Plus'), ('StyleNumber.Ethernet', 5, '5', '5', 'IEC 61850'),
    ('StyleNumber.Ethernet', 6, '*6', '6', 'DNP and IEC 61850'),
    ('StyleNumber.Case', 0, 'H', 'H', 'Rack Mount'), ('StyleNumber.Case', 1, 'P', 'P', 'Panel Mount'),
    ('StyleNumber.Case', 2, 'J', 'J', 'Vertical Mount'),
    ('StyleNumber.AlarmContact', 0, '1', '1', 'Normally Open'), ('StyleNumber.AlarmContact', 1, '2', '2', 'Normally Closed'),
    ('StyleNumber.AlarmContact', 2, '3', '3', 'Normally Open, 10 Inputs'), ('StyleNumber.AlarmContact', 3, '4', '4', 'Normally Closed, 10 Inputs'),
    ('StyleNumber.Option1', 0, 'N', 'N', 'None'), ('StyleNumber.Option1', 1, 'D', 'D', 'Directional Power'),
    ('StyleNumber.Option1', 2, 'P', 'P', 'Phase Differential'), ('StyleNumber.Option1', 3, 'S', 'S', 'Synchronizer'),
    ('StyleNumber.Option1', 4, 'T', 'T', 'Synchronizer and Differential'),
    ('StyleNumber.Option1', 5, 'E', 'E', 'Loss of Excitation (Reverse Var Based)'),
    ('StyleNumber.Option1', 6, 'U', 'U', 'Phase Differential and Loss of Excitation (Reverse Var Based)'),
    ('StyleNumber.Option1', 7, 'A', 'A', 'Enhanced Feeder'), ('StyleNumber.Option1', 8, 'B', 'B', 'Enhanced Transformer'),
    ('StyleNumber.NetworkConnection', 0, '0', '0', 'Copper'), ('StyleNumber.NetworkConnection', 1, '1', '1', 'Fiber'),
    ('StyleNumber.Option3', 0, '*E', 'E', 'English'),
    ('StyleNumber.Option2', 0, '0', '0', 'None'), ('StyleNumber.Option2', 1, '*A', 'A', 'A'), ('StyleNumber.Option2', 2, '*B', 'B', 'B'),
    ('StyleNumber.Option2', 3, 'C', 'C', 'Conformal Coating'), ('StyleNumber.Option2', 4, '*D', 'D', 'D'),
    ('StyleNumber.Option2', 5, '*E', 'E', 'E'), ('StyleNumber.Option2', 6, '*F', 'F', 'F'),
    ('StyleNumber.Firmware', 0, '00', '00', 'Latest Release'), ('StyleNumber.Firmware', 1, '*02', '02', 'Factory Debugging');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.30', 'Style Number', 'StyleNumber', '', 'StyleNumberController', 0);

-- Contact outputs meter (generated MeterOutputs, the plug-in's MeterOutputsController over BaslerIXSATROScreenLibrary's): a row per output (OUTA,
-- then OUT1-OUT8: its name, live label, LED on its binary point from AppCommonBinaryPoints.OutputBits, on/off label), the
-- LEDs on the live bit field; the expansion outputs (rows 7-9) shown blank and shut. The on and off labels
-- (AppCommonKeys.OutputOnLabels/OutputOffLabels) are device settings read live at connect.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 9),
     k(SettingName, SettingKey, Description) AS (
        SELECT 'ContactOutputs.OnLabel' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END,
            CAST(CASE WHEN i = 1 THEN 600390036 WHEN i <= 6 THEN 600390029 + i ELSE 600390100 + i END AS TEXT),
            'Output ' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END || ' Energized Label' FROM n
        UNION ALL SELECT 'ContactOutputs.OffLabel' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END,
            CAST(CASE WHEN i = 1 THEN 600390046 WHEN i <= 6 THEN 600390039 + i ELSE 600390112 + i END AS TEXT),
            'Output ' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END || ' De-Energized Label' FROM n)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, SettingKey, 'Text', Description, 1, 6, '', 1 FROM k;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 9)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'ContactOutputs.OnLabel' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END, 'CLOSED' FROM n
    UNION ALL SELECT 'ContactOutputs.OffLabel' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END, 'OPEN' FROM n;
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'ContactOutputs.O%Label%';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterOutputs___:LedContainer', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Outputs', 1, 0, '', 0);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterOutputs', 'meter', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 9)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterOutputs', 'HeaderStaticLabel', 'Label', 0, 'Physical Output', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'HeaderLabel', 'Label', 1, 'Output Label', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'HeaderStatus', 'Label', 2, '', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'HeaderStateLabel', 'Label', 3, 'Status', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'Output' || i || 'StaticLabel', 'Label', 4 * i, 'Output ' || CASE WHEN i = 1 THEN 'A' ELSE i - 1 END, -1, 'M' FROM n
    UNION ALL SELECT 'MeterOutputs', 'Output' || i || 'Label', 'Label', 4 * i + 1, '', -1, 'M' FROM n
    UNION ALL SELECT 'MeterOutputs', 'Output' || i || 'Status', 'LED', 4 * i + 2, '', -1, 'M' FROM n
    UNION ALL SELECT 'MeterOutputs', 'Output' || i || 'StateLabel', 'Label', 4 * i + 3, '', -1, 'M' FROM n;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.1.8', 'Contact Outputs', 'MeterOutputs', '', 'MeterOutputsController');

-- Event log and security log (BaslerIXSATROScreenLibrary's designer ReportView, the plug-in's ReportController by suffix: SOE the event log, SL
-- the security log, an administrator's): each read from the device's report file, cleared with its reset command.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EventLog.ReadAll', 0, 'EventLog.ReadAll', '401000001', 'File', 'Event Log', 1, 0, '', 0),
    ('EventLog.Reset', 0, 'EventLog.Reset', '401000006', 'Command', 'Reset Event Log', 0, 6, '', 0),
    ('SecurityLog.ReadAll', 0, 'SecurityLog.ReadAll', '600200000', 'File', 'Security Log', 1, 0, '', 0),
    ('SecurityLog.Reset', 0, 'SecurityLog.Reset', '600200001', 'Command', 'Reset Security Log', 0, 6, '', 0);
-- The device's logs, as their screens read them (the device stand-in answers with them; a file key holds the hex of its
-- text): a header row, then one row an event, comma-separated (ReportController.UpdateListViewDisplay); the event log's
-- date first and its device ID third, the security log's date fourth (ReportController.InitReportSettings).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('EventLog.ReadAll', hex('DATE,TIME,DEVICE ID,EVENT' || char(13, 10) || '01/15/26,08:00:00.000,BE1-11,52 CLOSED' || char(13, 10) ||
        '01/15/26,12:30:00.000,BE1-11,51-1 TRIP' || char(13, 10) || '01/15/26,12:30:00.050,BE1-11,52 OPEN' || char(13, 10))),
    ('SecurityLog.ReadAll', hex('NUM,USER,PORT,DATE,TIME,EVENT' || char(13, 10) || '1,A,ETHERNET,01/15/26,07:55:00,LOGIN' || char(13, 10) ||
        '2,A,ETHERNET,01/15/26,07:58:00,SETTINGS CHANGED' || char(13, 10) || '3,A,ETHERNET,01/15/26,08:05:00,LOGOUT' || char(13, 10)));
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.25', 'Event Log', 'ReportView', 'SOE', 'ReportController'),
    ('1.26', 'Security Log', 'ReportView', 'SL', 'ReportController');
