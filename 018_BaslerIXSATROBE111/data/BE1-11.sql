-- Device database of the BE1-11 plug-in (ProgramData.DATABASE_FILENAME = BE1-11.dat).
-- The build runs this text through sqlite3 into bin/Data/BE1-11.dat (Directory.Build.targets), which the plug-in
-- reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in 010_BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- Plug-in tables. 007 BinaryPointCollection and Domain's binary-point CSV export (BPI order; points whose
-- IMApplicationField holds the application letter are left out of that letter's file).
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');
-- Default logic of the motor application (007 LogicDataCollection: DefaultLogicData_<app>_V<logic version>).
CREATE TABLE DefaultLogicData_M_V1 (GroupNumber INTEGER NOT NULL, PLCCode TEXT NOT NULL, PLCCodeCCValue INTEGER NOT NULL,
    PLCCodeApplicationOption TEXT NOT NULL DEFAULT '', LogicPicFile BLOB);
-- 017 BaseStyleNumberController: the style chart (one row per option of a style character).
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL DEFAULT '',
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

INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment) VALUES
    ('Text', 'Text', 'String', '', '', ''),
    ('Password', 'Password', 'String', '', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1'),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1'),
    ('StyleChar', 'StyleChar', 'String', '', '', ''),
    ('PtConnection', 'PtConnection', 'Byte', '0', '8', '1'),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1');

-- The application versions this plug-in knows (CC value -> version).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AppVersionList', 0, '14', '1.14.00'),
    ('AppVersionListTestMode', 0, '14', '1.14.00.00.14'),
    ('PtConnection', 0, '0', 'AB'), ('PtConnection', 1, '1', 'BC'), ('PtConnection', 2, '2', 'CA'),
    ('PtConnection', 3, '3', 'AN'), ('PtConnection', 4, '4', 'BN'), ('PtConnection', 5, '5', 'CN'),
    ('PtConnection', 6, '7', '3W-D'), ('PtConnection', 7, '8', '4W-Y');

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
    ('AuxConnection', 2, 'ThreePhaseBus1.AuxConnection', '500000101', 'PtConnection', 'Aux VT Connection', 1, 6, 'PtConnection', 1),
    ('PhaseToPhase2759', 2, 'System_Configure.PHASE-TO_PHASE2759', '500200007', 'OnOff', '27/59 Phase to Phase', 1, 6, '', 1),
    ('PhaseToPhase27R', 2, 'System_Configure.PHASE-TO_PHASE27R', '500200008', 'OnOff', '27R Phase to Phase', 1, 6, '', 1),
    ('AppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('OEMPassword', 4, 'OEMPassword', '2147483656', 'Password', 'OEM Password', 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '2147483655', 'Password', 'Engineer Password', 7, 7, '', 0),
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0),
    ('Reboot', 0, 'Reboot', '2147549187', 'Command', 'Reboot', 0, 1, '', 0);

-- A new file's settings (a feeder, style F1E...). The device stand-in (--dat) also starts its keys from these.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '14'), ('AppVersionInfo', '1.14.00.00.14'), ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9424200996'), ('ModelNum', 'BE1-11'),
    ('SerialNum', 'B0000001'), ('StyleNum', 'BE1-11F1E1N1E0N0N0N00'), ('DeviceName', 'BE1-11'),
    ('StyleNumber.StyleNumber', 'BE1-11F1E1N1E0N0N0N00'),
    ('StyleNumber.Application', 'F'), ('StyleNumber.PhaseCurrent', '1'), ('StyleNumber.GroundCurrent', 'E'),
    ('StyleNumber.PowerSupply', '1'), ('StyleNumber.RS485', 'N'), ('StyleNumber.Ethernet', '1'), ('StyleNumber.Case', 'E'),
    ('StyleNumber.AlarmContact', '0'), ('StyleNumber.Option1', 'N'), ('StyleNumber.NetworkConnection', '0'),
    ('StyleNumber.Option3', 'N'), ('StyleNumber.Option2', '0'), ('StyleNumber.Firmware', '00'),
    ('ThreePhaseBus1.PtConnection', '8'), ('ThreePhaseBus1.AuxConnection', '3'),
    ('System_Configure.PHASE-TO_PHASE2759', '0'), ('System_Configure.PHASE-TO_PHASE27R', '0'),
    ('OEMPassword', 'OEM'), ('EngineerPassword', 'ENG');

INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '14');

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
    (50, '_43_5_TAGI_STATUS', '43 5 TAGI STATUS', -1, 'Status', '', '');

-- Settings explorer: a node for each screen the plug-in has a view for.
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, UsesSettingGroups) VALUES
    ('1', 'General Settings', '', '', 0),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController', 0),
    ('1.2', 'Power System', 'PowerSystemView', '', 0),
    ('1.3', 'CT/VT Setup', 'CTVTView', 'CTVTController', 0),
    ('2', 'Protection', '', '', 0),
    ('2.1', 'Power Factor (55)', '_55View', '_55Controller', 1),
    ('2.2', 'Fuse Loss (60FL)', '_60FLView', '_60FLController', 0),
    ('2.3', 'Directional Ground (67-1)', '_67NView', '_67NController', 1),
    ('2.4', 'Reclosing (79)', '_79View', '_79Controller', 0),
    ('2.5', 'Breaker Failure (50BF)', '_50BFView', '_50BFController', 1),
    ('3', 'Summaries', '', '', 0),
    ('3.1', 'General Summary', 'GeneralSummary', '', 0),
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
    ('3.12', 'System Summary', 'SystemSummary', '', 0);

INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Metering', '', ''),
    ('1.1', 'Status', '', ''),
    ('1.1.1', 'Digital Points', '', 'MeterDigitalPointsController'),
    ('1.2', 'Differential Report', 'DiffReport', 'DiffReportController');
