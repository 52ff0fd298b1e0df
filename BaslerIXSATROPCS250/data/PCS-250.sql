-- Device database of the PCS-250 plug-in (ProgramData.DATABASE_FILENAME = PCS-250.dat).
-- The build runs this text through sqlite3 into bin/Data/PCS-250.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. Pattern, table by table: the BaslerIXSATROLoadShareModule plug-in's data/LoadShareModule.sql.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.
-- A setting of each settings group is named <name>.Group# (# is the group, 0-3), as Tools > Copy Settings Group
-- (BaslerIXSATROMainLibrary CopySettingsGroupController) finds them.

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

-- BaslerIXSATRODataLibrary ModbusCollection and Dnp: the Modbus and DNP point lists (BaslerIXSATROMainLibrary ModbusMappingRules, DnpRules read them at
-- start). The default style has neither protocol (Domain.ModEnableByStyleNumber / DnpEnableByStyleNumber), so
-- they are empty here.
CREATE TABLE ModbusMappingItems (ID INTEGER NOT NULL, RegID INTEGER NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, RegSize INTEGER NOT NULL, SizeInBytes INTEGER NOT NULL, Type TEXT NOT NULL,
    Category TEXT NOT NULL DEFAULT '', CategoryDesc TEXT NOT NULL DEFAULT '', CategoryDescID INTEGER NOT NULL DEFAULT -1,
    CCField TEXT NOT NULL DEFAULT '0+', SubItems TEXT NOT NULL DEFAULT '');
CREATE TABLE DnpBinaryInList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, BPI INTEGER NOT NULL, CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE DnpAnalogInList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, Scale REAL NOT NULL DEFAULT 1, Units TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE DnpAnalogOutList (Number INTEGER NOT NULL, "Group" TEXT NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL DEFAULT '',
    DescriptionID INTEGER NOT NULL DEFAULT -1, Scale REAL NOT NULL DEFAULT 1, Units TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+');

-- ===================================================================================================
-- Rows: the PCS-250
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

-- Units by the name ElementAttributes.Unit gives them (every numeric setting has one; NoUnit for plain numbers).
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('V', 'V', 'V'), ('A', 'A', 'A'), ('Hz', 'Hz', 'Hz'),
    ('deg', 'deg', 'deg'), ('ms', 'ms', 's'), ('Ohms', 'Ohms', 'Ohms'), ('mi', 'mi', 'mi'), ('NoUnit', '', '');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('A', 'A'), ('Hz', 'Hz'), ('deg', 'deg'), ('ms', 'ms'),
    ('Ohms', 'Ohms'), ('mi', 'mi');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('IPAddress', 'IPAddress', 'IPAddress', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('Days', 'Days', 'UINT16', '0', '999', '1', 'NoUnit', 'NoUnit'),
    ('File', 'File', 'FileStream', '', '', '', '', ''),
    ('Ratio', 'Ratio', 'Single', '1', '10000', '0.01', 'NoUnit', 'NoUnit'),
    ('Voltage', 'Voltage', 'Single', '1', '600', '0.1', 'V', 'V'),
    ('Current', 'Current', 'Single', '0.5', '10', '0.01', 'A', 'A'),
    ('Angle', 'Angle', 'Single', '0', '90', '0.1', 'deg', 'deg'),
    ('Impedance', 'Impedance', 'Single', '0.05', '200', '0.01', 'Ohms', 'Ohms'),
    ('Length', 'Length', 'Single', '0.01', '600', '0.01', 'mi', 'mi'),
    ('Pickup', 'Pickup', 'Single', '0', '150', '0.01', 'A', 'A'),
    ('Time', 'Time', 'UINT32', '0', '600000', '1', 'ms', 'ms'),
    ('PF', 'PF', 'Single', '-1', '1', '0.01', 'NoUnit', 'NoUnit'),
    ('PFLimit', 'PFLimit', 'Single', '-1', '1', '0.01', 'NoUnit', 'NoUnit');
-- A pickup of 0 V turns its element off (the summaries show it "Disabled by Setting"): Voltage, zero allowed.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, ZeroDisable, Unit, DisplayRangeAttribute) VALUES
    ('VoltagePickup', 'VoltagePickup', 'Single', '1', '600', '0.1', 1, 'V', 'V');

INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '1', '1.00.01'),
    ('AppVersionListTestMode', 0, '', '1', '1.00.01.00.01'),
    ('OnOffList', 0, '', '0', 'Disabled'), ('OnOffList', 1, '', '1', 'Enabled'),
    ('NomFrequencyList', 0, '', '60', '60 Hz'), ('NomFrequencyList', 1, '', '50', '50 Hz'),
    ('PhaseRotationList', 0, '', '0', 'ABC'), ('PhaseRotationList', 1, '', '1', 'ACB'),
    ('PhaseVTConnectionList', 0, '', '0', '3W Delta'), ('PhaseVTConnectionList', 1, '', '1', '4W Wye'),
    ('PhaseVTConnectionList', 2, '', '2', 'AB'), ('PhaseVTConnectionList', 3, '', '3', 'BC'),
    ('PhaseVTConnectionList', 4, '', '4', 'CA'),
    ('AuxVTConnectionList', 0, '', '0', 'AB'), ('AuxVTConnectionList', 1, '', '1', 'BC'), ('AuxVTConnectionList', 2, '', '2', 'CA'),
    ('AuxVTConnectionList', 3, '', '3', 'AN'), ('AuxVTConnectionList', 4, '', '4', 'BN'), ('AuxVTConnectionList', 5, '', '5', 'CN'),
    ('PPPNList', 0, '', '0', 'PN'), ('PPPNList', 1, '', '1', 'PP'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('BusCTList', 0, '', '0', 'CT Circuit 1'), ('BusCTList', 1, '', '1', 'CT Circuit 2'),
    ('_79ModeList', 0, '', '0', 'Disabled'), ('_79ModeList', 1, '', '1', 'Power Up to Lockout'), ('_79ModeList', 2, '', '2', 'Power Up to Close'),
    -- Style-number options (the list of each StyleChart part; Abbreviation = the character in the style number)
    ('StyleNumber.Listing', 0, 'U', '0', 'UL 1741'), ('StyleNumber.Listing', 1, 'Z', '1', 'Other grid code'),
    ('StyleNumber.Transformer', 0, '1', '0', 'Transformer 1'), ('StyleNumber.Transformer', 1, '2', '1', 'Transformer 2'),
    ('StyleNumber.Input', 0, '1', '0', '1 A current inputs'), ('StyleNumber.Input', 1, '5', '1', '5 A current inputs'),
    ('StyleNumber.Ground', 0, '1', '0', '1 A ground input'), ('StyleNumber.Ground', 1, '5', '1', '5 A ground input'),
    ('StyleNumber.NumDcInputs', 0, '1', '0', 'One DC input'), ('StyleNumber.NumDcInputs', 1, '2', '1', 'Two DC inputs'),
    ('StyleNumber.Output', 0, 'A', '0', 'Standard outputs'), ('StyleNumber.Output', 1, 'B', '1', 'High-speed outputs'),
    ('StyleNumber.HMI', 0, 'N', '0', 'No front panel'), ('StyleNumber.HMI', 1, 'H', '1', 'Front panel'),
    ('StyleNumber.Communication', 0, '1', '1', 'Modbus'), ('StyleNumber.Communication', 1, '3', '3', 'Modbus and DNP'),
    ('StyleNumber.Language', 0, 'E', '0', 'English');

INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'Listing', 'Listing', 8, 1, 'StyleNumber.Listing'),
    (2, 'Transformer', 'Transformer', 9, 1, 'StyleNumber.Transformer'),
    (3, 'Input', 'Current Input', 10, 1, 'StyleNumber.Input'),
    (4, 'Ground', 'Ground Input', 11, 1, 'StyleNumber.Ground'),
    (5, 'NumDcInputs', 'DC Inputs', 12, 1, 'StyleNumber.NumDcInputs'),
    (6, 'Output', 'Outputs', 13, 1, 'StyleNumber.Output'),
    (7, 'HMI', 'Front Panel', 14, 1, 'StyleNumber.HMI'),
    (8, 'Communication', 'Communication', 15, 1, 'StyleNumber.Communication'),
    (9, 'Language', 'Language', 16, 1, 'StyleNumber.Language');

INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    -- Device Info (generated DeviceInfoView, DeviceInfoController): read from the device, never written
    ('DeviceInfoView_:DeviceInfoAppVersion', 2, 'AppVersionInfo', '2147549220', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:DeviceInfoBuildDate', 2, 'AppBuildInfo', '2147549221', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:DeviceInfoBootCodeVersion', 2, 'BootVersionInfo', '2147549222', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:DeviceInfoPartNum', 2, 'AppPartNum', '2147549223', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:DeviceInfoModelNum', 2, 'ModelNum', '2147549224', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:DeviceInfoSerialNum', 2, 'SerialNum', '2147549225', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:CtrlAppVersion', 2, 'CtrlAppVersionInfo', '600704005', 'Text', 'Control Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:HmiAppVersion', 2, 'HMIAppVersionInfo', '600704010', 'Text', 'HMI Application Version', 1, 0, '', 1),
    -- Control and HMI board part numbers and build dates (AppRules.DownloadCtrlDeviceInfo / DownloadHmiDeviceInfo)
    ('CtrlAppPartNum', 2, 'CtrlAppPartNum', '600704003', 'Text', 'Control Application Part Number', 1, 0, '', 0),
    ('CtrlAppBuildInfo', 2, 'CtrlAppBuildInfo', '600704004', 'Text', 'Control Application Build Date', 1, 0, '', 0),
    ('HMIAppPartNum', 2, 'HMIAppPartNum', '600704008', 'Text', 'HMI Application Part Number', 1, 0, '', 0),
    ('HMIAppBuildInfo', 2, 'HMIAppBuildInfo', '600704009', 'Text', 'HMI Application Build Date', 1, 0, '', 0),
    ('StyleNum', 2, 'StyleNum', '2147549226', 'Text', 'Style Number', 1, 0, '', 0),
    -- Language module (BaslerIXSATROMainLibrary BaseRules.RequestExtraDeviceInfo reads both on every download)
    ('LanguageModuleVersion', 2, 'LanguageModuleVersion', '2147549227', 'Text', 'Language Version', 1, 0, '', 0),
    ('LanguageModulePartNum', 2, 'LanguageModulePartNum', '2147549228', 'Text', 'Language Part Number', 1, 0, '', 0),
    ('DeviceInfoView_:DeviceInfoAppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    -- Style number: the whole number (device) and its parts (file, with the StyleChart lists)
    ('StyleNumber.StyleNumber', 2, 'StyleNumber.StyleNumber', '600000100', 'Text', 'Style Number', 1, 7, '', 1),
    ('StyleNumber.Listing', 1, 'StyleNumber.Listing', '', 'List', 'Listing', 1, 1, 'StyleNumber.Listing', 0),
    ('StyleNumber.Transformer', 1, 'StyleNumber.Transformer', '', 'List', 'Transformer', 1, 1, 'StyleNumber.Transformer', 0),
    ('StyleNumber.Input', 1, 'StyleNumber.Input', '', 'List', 'Current Input', 1, 1, 'StyleNumber.Input', 0),
    ('StyleNumber.Ground', 1, 'StyleNumber.Ground', '', 'List', 'Ground Input', 1, 1, 'StyleNumber.Ground', 0),
    ('StyleNumber.NumDcInputs', 1, 'StyleNumber.NumDcInputs', '', 'List', 'DC Inputs', 1, 1, 'StyleNumber.NumDcInputs', 0),
    ('StyleNumber.Output', 1, 'StyleNumber.Output', '', 'List', 'Outputs', 1, 1, 'StyleNumber.Output', 0),
    ('StyleNumber.HMI', 1, 'StyleNumber.HMI', '', 'List', 'Front Panel', 1, 1, 'StyleNumber.HMI', 0),
    ('StyleNumber.Communication', 1, 'StyleNumber.Communication', '', 'List', 'Communication', 1, 1, 'StyleNumber.Communication', 0),
    ('StyleNumber.Language', 1, 'StyleNumber.Language', '', 'List', 'Language', 1, 1, 'StyleNumber.Language', 0),
    -- Labels (Domain.DeviceIDSettingName, StationIDSettingName, UserIDSettingName)
    ('DeviceName', 2, 'DeviceName', '600000001', 'Text', 'Device ID', 1, 6, '', 1),
    ('UserProgrammableLabels.StationNameLabel', 2, 'UserProgrammableLabels.StationNameLabel', '600000002', 'Text', 'Station ID', 1, 6, '', 1),
    ('UserProgrammableLabels.UserID', 2, 'UserProgrammableLabels.UserID', '600000003', 'Text', 'User ID', 1, 6, '', 1),
    -- IP settings (Domain IEthernetApp keys; generated EthernetView, BaslerIXSATROScreenLibrary EthernetController)
    ('EthernetView___:UseDHCP', 2, 'UseDHCP', '600110003', 'OnOff', 'Use DHCP', 1, 6, 'OnOffList', 1),
    ('EthernetView___:IP', 2, 'IPAddress', '600110000', 'IPAddress', 'IP Address', 1, 6, '', 1),
    ('EthernetView___:Subnet', 2, 'SubnetMask', '600110002', 'IPAddress', 'Subnet Mask', 1, 6, '', 1),
    ('EthernetView___:Gateway', 2, 'Gateway', '600110001', 'IPAddress', 'Default Gateway', 1, 6, '', 1),
    -- Power system (PowerSystemView, PowerSystemController; Domain IRatedApp keys)
    ('PowerSystemView:uiNomFrequency', 2, 'System_Configure.NOM_FREQ_SEL', '500200000', 'List', 'Nominal Frequency', 1, 6, 'NomFrequencyList', 1),
    ('PowerSystemView:uiNomPhaseVoltage', 2, 'ThreePhaseBus1.Vrated', '500000010', 'Voltage', 'Nominal Phase Voltage', 1, 6, '', 1),
    ('PowerSystemView:uiNomPhaseCurrent1', 2, 'ThreePhaseBus1.Irated', '500000011', 'Current', 'Nominal Phase Current', 1, 6, '', 1),
    ('PowerSystemView:uiNomAuxVoltage', 2, 'ThreePhaseBus2.Vrated', '500000110', 'Voltage', 'Nominal Aux Voltage', 1, 6, '', 1),
    ('PowerSystemView:uiPhaseRotation', 2, 'System_Configure.PhaseRotation', '500200001', 'List', 'Phase Rotation', 1, 6, 'PhaseRotationList', 1),
    ('PowerSystemView:uiZ1Magnitude', 2, 'LineParameters.Z1Mag', '500300000', 'Impedance', 'Z1 Magnitude', 1, 6, '', 1),
    ('PowerSystemView:uiZ1Angle', 2, 'LineParameters.Z1Angle', '500300001', 'Angle', 'Z1 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiZ0Magnitude', 2, 'LineParameters.Z0Mag', '500300002', 'Impedance', 'Z0 Magnitude', 1, 6, '', 1),
    ('PowerSystemView:uiZ0Angle', 2, 'LineParameters.Z0Angle', '500300003', 'Angle', 'Z0 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiLineLength', 2, 'LineParameters.Length', '500300004', 'Length', 'Line Length', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ1Angle', 2, 'LineParameters.MTZ1Angle', '500300005', 'Angle', 'Max Torque Z1 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ2Angle', 2, 'LineParameters.MTZ2Angle', '500300006', 'Angle', 'Max Torque Z2 Angle', 1, 6, '', 1),
    ('PowerSystemView:uiMTZ0Angle', 2, 'LineParameters.MTZ0Angle', '500300007', 'Angle', 'Max Torque Z0 Angle', 1, 6, '', 1),
    ('System_Configure.SystemUnits', 2, 'System_Configure.SystemUnits', '500200009', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('System_Configure.NOM_FREQ', 1, 'System_Configure.NOM_FREQ', '', 'Text', 'Nominal Frequency (Hz)', 1, 1, '', 0),
    ('Bus1.PhaseCurrSource', 2, 'Bus1.PhaseCurrSource', '500000120', 'List', 'Bus Phase Current Source', 1, 6, 'BusCTList', 1),
    -- CT/VT setup (CTVTView; Domain IConversionHelpers / IPhaseConnectionApp keys)
    ('CTVTView_______:uiPhaseCT1Ratio', 2, 'ThreePhaseBus1.CtPrimary', '500000002', 'Ratio', 'Phase CT Ratio', 1, 6, '', 1),
    ('CTVTView_______:uiGroundCT1Ratio', 2, 'System_Configure.GroundCT', '500000003', 'Ratio', 'Ground CT Ratio', 1, 6, '', 1),
    ('CTVTView_______:uiPhaseVTRatio', 2, 'ThreePhaseBus1.PtPrimary', '500000004', 'Ratio', 'Phase VT Ratio', 1, 6, '', 1),
    ('CTVTView_______:uiAuxVTRatio', 2, 'ThreePhaseBus2.PtPrimary', '500000104', 'Ratio', 'Aux VT Ratio', 1, 6, '', 1),
    ('CTVTView_______:uiPhaseVTConnection', 2, 'ThreePhaseBus1.PtConnection', '500000001', 'List', 'Phase VT Connection', 1, 6, 'PhaseVTConnectionList', 1),
    ('CTVTView_______:uiAuxVTConnection', 2, 'ThreePhaseBus2.PtConnection', '500000101', 'List', 'Aux VT Connection', 1, 6, 'AuxVTConnectionList', 1),
    ('CTVTView_______:ui27_59Mode', 2, 'System_Configure.Mode27_59', '500200007', 'List', '27/59 Mode', 1, 6, 'PPPNList', 1),
    ('CTVTView_______:ui27RMode', 2, 'System_Configure.Mode27R', '500200008', 'List', '27R Mode', 1, 6, 'PPPNList', 1),
    -- 50BF (_50BFView, _50BFController)
    ('_50BFView______1:Mode', 2, '_50BF.Mode', '1500000', 'List', '50BF Mode', 1, 6, 'OnOffList', 1),
    ('_50BFView______1:uiPhasePickup', 2, '_50BF.PhasePickup', '1500002', 'Pickup', 'Phase Pickup', 1, 6, '', 1),
    ('_50BFView______1:uiGroundPickup', 2, '_50BF.NeutralPickup', '1500003', 'Pickup', 'Neutral Pickup', 1, 6, '', 1),
    ('_50BFView______1:uiDelayTimer', 2, '_50BF.DelayTimer', '1500004', 'Time', 'Delay Timer', 1, 6, '', 1),
    ('_50BFView______1:uiControlTimer', 2, '_50BF.ControlTimer', '1500005', 'Time', 'Control Timer', 1, 6, '', 1),
    -- 24 volts/hertz (BaslerIXSATROScreenLibrary _24View, _24Controller; group settings, key G FF III PP, FF 01)
    ('_24View________:uiMode', 3, '_24.Mode.Group#', '10100000,20100000,30100000,40100000', 'List', '24 Mode', 1, 6, 'OnOffList', 1),
    ('_24View________:uiITPickup', 3, '_24.ITPickup.Group#', '10100001,20100001,30100001,40100001', 'VoltsPerHertz', 'Inverse Time Pickup', 1, 6, '', 1),
    ('_24View________:uiDTPickup1', 3, '_24.DTPickup1.Group#', '10100002,20100002,30100002,40100002', 'VoltsPerHertz', 'Definite Time Pickup 1', 1, 6, '', 1),
    ('_24View________:uiDTPickup2', 3, '_24.DTPickup2.Group#', '10100003,20100003,30100003,40100003', 'VoltsPerHertz', 'Definite Time Pickup 2', 1, 6, '', 1),
    ('_24View________:uiAlarmThreshold', 3, '_24.AlarmThreshold.Group#', '10100004,20100004,30100004,40100004', 'VoltsPerHertz', 'Alarm Threshold', 1, 6, '', 1),
    -- 79 recloser (_79View, _79Controller)
    ('_79View________:uiMode', 2, '_79.Mode', '1300000', 'List', '79 Mode', 1, 6, '_79ModeList', 1),
    ('_79View________:uiRecloseTime1', 2, '_79.ReclosureTime1', '1300001', 'Time', 'Reclose Time 1', 1, 6, '', 1),
    ('_79View________:uiRecloseTime2', 2, '_79.ReclosureTime2', '1300002', 'Time', 'Reclose Time 2', 1, 6, '', 1),
    ('_79View________:uiRecloseTime3', 2, '_79.ReclosureTime3', '1300003', 'Time', 'Reclose Time 3', 1, 6, '', 1),
    ('_79View________:uiRecloseTime4', 2, '_79.ReclosureTime4', '1300004', 'Time', 'Reclose Time 4', 1, 6, '', 1),
    ('_79View________:uiResetTime', 2, '_79.ResetTime', '1300005', 'Time', 'Reset Time', 1, 6, '', 1),
    ('_79View________:uiMaxTime', 2, '_79.MaxTime', '1300006', 'Time', 'Max Cycle Time', 1, 6, '', 1),
    ('_79View________:uiFailTime', 2, '_79.FailTime', '1300007', 'Time', 'Fail Time', 1, 6, '', 1),
    -- PF setpoint band (generated PviPfView, PviPfController; AppCommonKeys.PFSetpoint*)
    ('PviPfView______:PfSpTargetSp', 2, 'PviPf.TargetSetpoint', '600701016', 'PF', 'PF Setpoint', 1, 6, '', 1),
    ('PviPfView______:PfSpSetupMinSp', 2, 'PviPf.SetpointMinLimit', '600701132', 'PFLimit', 'PF Setpoint Min Limit', 1, 6, '', 1),
    ('PviPfView______:PfSpSetupMaxSp', 2, 'PviPf.SetpointMaxLimit', '600701133', 'PFLimit', 'PF Setpoint Max Limit', 1, 6, '', 1),
    -- Diagnostics mode password (AppCommonKeys.DiagnosticsPassword)
    ('Access_Control.diagnostics_psw', 2, 'Access_Control.diagnostics_psw', '600070150', 'Password', 'Diagnostics Password', 7, 7, '', 0),
    ('Access_Control.AccessControl', 4, 'Access_Control.AccessControl', '600070119', 'List', 'Access Control', 6, 6, '', 0),
    -- Inverter log files (IPCS_250.ConfigKey, DatKey, DebugKey)
    ('InverterLog.Config', 0, 'InverterLog.Config', '401200003', 'File', 'Inverter Log Configuration', 1, 0, '', 0),
    ('InverterLog.Data', 0, 'InverterLog.Data', '401200004', 'File', 'Inverter Log Data', 1, 0, '', 0),
    ('InverterLog.Debug', 0, 'InverterLog.Debug', '600704000', 'File', 'Inverter Debug Log', 1, 0, '', 0),
    -- Command keys (BaslerIXSATROMainLibrary CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0),
    ('Reboot', 0, 'Reboot', '600140003', 'Command', 'Reboot', 0, 1, '', 0),
    ('LogicSettings', 0, 'LogicSettings', '600800000', 'File', 'Logic', 1, 6, '', 0),
    ('LogicSettingsPic', 0, 'LogicSettingsPic', '600800001', 'File', 'Logic Picture', 1, 6, '', 0);

-- Security (AppSecurity, AppCommonKeys): 26 users (name 600070000+3i, password +1, max access level +2),
-- expiration days 600070120+i, unsecured/secured access levels per port 600070081+2i / +1.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 25)
    SELECT 'Access_Control.UserName' || (i + 1), 4, 'Access_Control.UserName' || (i + 1), CAST(600070000 + 3 * i AS TEXT), 'Text', 'User Name ' || (i + 1), 6, 6, 0 FROM n
    UNION ALL SELECT 'Access_Control.Password' || (i + 1), 4, 'Access_Control.Password' || (i + 1), CAST(600070001 + 3 * i AS TEXT), 'Password', 'Password ' || (i + 1), 6, 6, 0 FROM n
    UNION ALL SELECT 'Access_Control.MaxAccessLevel' || (i + 1), 4, 'Access_Control.MaxAccessLevel' || (i + 1), CAST(600070002 + 3 * i AS TEXT), 'AccessLevel', 'Max Access Level ' || (i + 1), 6, 6, 0 FROM n
    UNION ALL SELECT 'Access_Control.ExpirationDays' || (i + 1), 4, 'Access_Control.ExpirationDays' || (i + 1), CAST(600070120 + i AS TEXT), 'Days', 'Expiration Days ' || (i + 1), 6, 6, 0 FROM n
    UNION ALL SELECT 'Access_Control.UnsecuredAccess' || (i + 1), 4, 'Access_Control.UnsecuredAccess' || (i + 1), CAST(600070081 + 2 * i AS TEXT), 'AccessLevel', 'Unsecured Access ' || (i + 1), 6, 6, 0 FROM n WHERE i < 15
    UNION ALL SELECT 'Access_Control.SecuredAccess' || (i + 1), 4, 'Access_Control.SecuredAccess' || (i + 1), CAST(600070082 + 2 * i AS TEXT), 'AccessLevel', 'Secured Access ' || (i + 1), 6, 6, 0 FROM n WHERE i < 15;

-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('AppVersionInfo', '', 1, '0+'),
    ('BootVersionInfo', '', 1, '0+'), ('AppBuildInfo', '', 1, '0+'), ('SerialNum', '', 1, '0+'), ('AppPartNum', '', 1, '0+');

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '1'), ('AppVersionInfo', '1.00.01.00.1'), ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9499900250'), ('ModelNum', 'PCS-250'), ('SerialNum', 'P0000001'),
    ('CtrlAppVersionInfo', '1.00.01.00.1'), ('HMIAppVersionInfo', '1.00.01.00.1'),
    ('CtrlAppPartNum', '9499900251'), ('CtrlAppBuildInfo', '2026-01-15'), ('HMIAppPartNum', '9499900252'), ('HMIAppBuildInfo', '2026-01-15'),
    ('StyleNum', 'PCS-250-U1511AN1E00'), ('StyleNumber.StyleNumber', 'PCS-250-U1511AN1E00'),
    ('LanguageModuleVersion', 'N/A'), ('LanguageModulePartNum', 'N/A'),
    ('StyleNumber.Listing', '0'), ('StyleNumber.Transformer', '0'), ('StyleNumber.Input', '1'), ('StyleNumber.Ground', '0'),
    ('StyleNumber.NumDcInputs', '0'), ('StyleNumber.Output', '0'), ('StyleNumber.HMI', '0'), ('StyleNumber.Communication', '1'),
    ('StyleNumber.Language', '0'),
    ('DeviceName', 'PCS-250'), ('UserProgrammableLabels.StationNameLabel', 'STATION'), ('UserProgrammableLabels.UserID', 'USER'),
    ('UseDHCP', '0'), ('IPAddress', '3232235770'), ('SubnetMask', '4294967040'), ('Gateway', '3232235521'),
    ('System_Configure.NOM_FREQ_SEL', '60'), ('System_Configure.NOM_FREQ', '60'), ('ThreePhaseBus1.Vrated', '120'),
    ('ThreePhaseBus1.Irated', '5'), ('ThreePhaseBus2.Vrated', '120'), ('System_Configure.PhaseRotation', '0'),
    ('LineParameters.Z1Mag', '8'), ('LineParameters.Z1Angle', '80'), ('LineParameters.Z0Mag', '24'), ('LineParameters.Z0Angle', '80'),
    ('LineParameters.Length', '100'), ('LineParameters.MTZ1Angle', '80'), ('LineParameters.MTZ2Angle', '80'), ('LineParameters.MTZ0Angle', '80'),
    ('System_Configure.SystemUnits', '0'), ('Bus1.PhaseCurrSource', '0'),
    ('ThreePhaseBus1.CtPrimary', '100'), ('System_Configure.GroundCT', '100'), ('ThreePhaseBus1.PtPrimary', '100'),
    ('ThreePhaseBus2.PtPrimary', '100'), ('ThreePhaseBus1.PtConnection', '1'), ('ThreePhaseBus2.PtConnection', '3'),
    ('System_Configure.Mode27_59', '0'), ('System_Configure.Mode27R', '0'),
    ('_50BF.Mode', '0'), ('_50BF.PhasePickup', '0'), ('_50BF.NeutralPickup', '0'), ('_50BF.DelayTimer', '50'), ('_50BF.ControlTimer', '0'),
    ('_24.Mode.Group0', '0'), ('_24.Mode.Group1', '0'), ('_24.Mode.Group2', '0'), ('_24.Mode.Group3', '0'),
    ('_24.ITPickup.Group0', '0'), ('_24.ITPickup.Group1', '0'), ('_24.ITPickup.Group2', '0'), ('_24.ITPickup.Group3', '0'),
    ('_24.DTPickup1.Group0', '0'), ('_24.DTPickup1.Group1', '0'), ('_24.DTPickup1.Group2', '0'), ('_24.DTPickup1.Group3', '0'),
    ('_24.DTPickup2.Group0', '0'), ('_24.DTPickup2.Group1', '0'), ('_24.DTPickup2.Group2', '0'), ('_24.DTPickup2.Group3', '0'),
    ('_24.AlarmThreshold.Group0', '0'), ('_24.AlarmThreshold.Group1', '0'), ('_24.AlarmThreshold.Group2', '0'), ('_24.AlarmThreshold.Group3', '0'),
    ('_79.Mode', '0'), ('_79.ReclosureTime1', '0'), ('_79.ReclosureTime2', '0'), ('_79.ReclosureTime3', '0'), ('_79.ReclosureTime4', '0'),
    ('_79.ResetTime', '10000'), ('_79.MaxTime', '60000'), ('_79.FailTime', '1000'),
    ('PviPf.TargetSetpoint', '1'), ('PviPf.SetpointMinLimit', '0.8'), ('PviPf.SetpointMaxLimit', '-0.8'),
    ('Access_Control.diagnostics_psw', 'DIAG'), ('Access_Control.AccessControl', '0');
INSERT INTO DefaultSettings (SettingName, Data)
    WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 25)
    SELECT 'Access_Control.UserName' || (i + 1), CASE WHEN i = 0 THEN 'A' ELSE '' END FROM n
    UNION ALL SELECT 'Access_Control.Password' || (i + 1), CASE WHEN i = 0 THEN 'A' ELSE '' END FROM n
    UNION ALL SELECT 'Access_Control.MaxAccessLevel' || (i + 1), CASE WHEN i = 0 THEN '6' ELSE '0' END FROM n
    UNION ALL SELECT 'Access_Control.ExpirationDays' || (i + 1), '0' FROM n
    UNION ALL SELECT 'Access_Control.UnsecuredAccess' || (i + 1), '1' FROM n WHERE i < 15
    UNION ALL SELECT 'Access_Control.SecuredAccess' || (i + 1), '7' FROM n WHERE i < 15;

-- The device's inverter log, as the Inverter Log screen's download reads it (InverterLogController.Download saves each
-- file key into the log directory; the device stand-in answers with these, file keys holding the hex of their text):
-- log.dat one energy record a line, "yyyy-MM-dd HH:mm:ss,energy in kWh,error code" (0 no error), as ParseLog reads it.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('InverterLog.Config', hex('PCS-250 INVERTER LOG' || char(13, 10) || 'TIME,ENERGY (kWh),ERROR' || char(13, 10))),
    ('InverterLog.Data', hex('2026-01-14 09:00:00,1.5,0' || char(13, 10) || '2026-01-14 12:00:00,3.0,0' || char(13, 10) ||
        '2026-01-14 15:00:00,2.0,0' || char(13, 10) || '2026-01-15 09:00:00,1.0,0' || char(13, 10) ||
        '2026-01-15 12:00:00,3.5,0' || char(13, 10) || '2026-01-15 15:00:00,2.5,4' || char(13, 10))),
    ('InverterLog.Debug', hex('PCS-250 INVERTER DEBUG LOG' || char(13, 10)));

-- The default logic picture: the plainest diagram the logic readers load (BaslerIXSATROLogicLibrary2 XMLLogicFileRoutines.Load), zlib-deflated
-- as BaslerUtilities ZipTools.CompressByteArray stores it: <LogicGraph Device="PCS-250 Logic" Version="VER=01" />
-- (ProgramData.LOGIC_XML_FILE_VERSION); logic CC 1 is the one AppVersionRules.GetCompatibleLogicCCValue gives, and
-- its application option the default style's ninth character (Domain.ApplicationOption), else the designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, PLCCodeApplicationOption, LogicPicFile) VALUES (0, '', 1, 'U',
    X'78DAB3F1C94FCF4C762F4A2CC85070492DCB4C4EB5550A700ED635323550004B292984A5161567E6E7D92A85B906D91A182A29E8DB0100E1151065');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- ===================================================================================================
-- Generated screens (BaslerIXSATROAutoGenLibrary): each view, its controls, their settings and defaults
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_27View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_27View', '27View', 'GroupBox', 0, '27 Phase Undervoltage', -1, 'M'),
    ('_27View', '27View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_27View', '27View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_27View', '27View.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_27View', '27View.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________P1:Mode', 3, '_27P1.Mode.Group#', '10200000,20200000,30200000,40200000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_27View________P2:Mode', 3, '_27P2.Mode.Group#', '10200100,20200100,30200100,40200100', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_27View________P3:Mode', 3, '_27P3.Mode.Group#', '10200200,20200200,30200200,40200200', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_27View________P4:Mode', 3, '_27P4.Mode.Group#', '10200300,20200300,30200300,40200300', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_27View________P5:Mode', 3, '_27P5.Mode.Group#', '10200400,20200400,30200400,40200400', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_27View________P1:Pickup', 3, '_27P1.Pickup.Group#', '10200002,20200002,30200002,40200002', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27View________P2:Pickup', 3, '_27P2.Pickup.Group#', '10200102,20200102,30200102,40200102', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27View________P3:Pickup', 3, '_27P3.Pickup.Group#', '10200202,20200202,30200202,40200202', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27View________P4:Pickup', 3, '_27P4.Pickup.Group#', '10200302,20200302,30200302,40200302', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27View________P5:Pickup', 3, '_27P5.Pickup.Group#', '10200402,20200402,30200402,40200402', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27View________P1:TimeDelay', 3, '_27P1.TimeDelay.Group#', '10200003,20200003,30200003,40200003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27View________P2:TimeDelay', 3, '_27P2.TimeDelay.Group#', '10200103,20200103,30200103,40200103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27View________P3:TimeDelay', 3, '_27P3.TimeDelay.Group#', '10200203,20200203,30200203,40200203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27View________P4:TimeDelay', 3, '_27P4.TimeDelay.Group#', '10200303,20200303,30200303,40200303', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27View________P5:TimeDelay', 3, '_27P5.TimeDelay.Group#', '10200403,20200403,30200403,40200403', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27View________P1:InhibitLevel', 3, '_27P1.InhibitLevel.Group#', '10200004,20200004,30200004,40200004', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27View________P2:InhibitLevel', 3, '_27P2.InhibitLevel.Group#', '10200104,20200104,30200104,40200104', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27View________P3:InhibitLevel', 3, '_27P3.InhibitLevel.Group#', '10200204,20200204,30200204,40200204', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27View________P4:InhibitLevel', 3, '_27P4.InhibitLevel.Group#', '10200304,20200304,30200304,40200304', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27View________P5:InhibitLevel', 3, '_27P5.InhibitLevel.Group#', '10200404,20200404,30200404,40200404', 'Voltage', 'Inhibit Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_27P1.Mode.Group0', '0'), ('_27P1.Mode.Group1', '0'), ('_27P1.Mode.Group2', '0'), ('_27P1.Mode.Group3', '0'), ('_27P2.Mode.Group0', '0'), ('_27P2.Mode.Group1', '0'), ('_27P2.Mode.Group2', '0'), ('_27P2.Mode.Group3', '0'), ('_27P3.Mode.Group0', '0'), ('_27P3.Mode.Group1', '0'), ('_27P3.Mode.Group2', '0'), ('_27P3.Mode.Group3', '0'), ('_27P4.Mode.Group0', '0'), ('_27P4.Mode.Group1', '0'), ('_27P4.Mode.Group2', '0'), ('_27P4.Mode.Group3', '0'), ('_27P5.Mode.Group0', '0'), ('_27P5.Mode.Group1', '0'), ('_27P5.Mode.Group2', '0'), ('_27P5.Mode.Group3', '0'), ('_27P1.Pickup.Group0', '0'), ('_27P1.Pickup.Group1', '0'), ('_27P1.Pickup.Group2', '0'), ('_27P1.Pickup.Group3', '0'), ('_27P2.Pickup.Group0', '0'), ('_27P2.Pickup.Group1', '0'), ('_27P2.Pickup.Group2', '0'), ('_27P2.Pickup.Group3', '0'), ('_27P3.Pickup.Group0', '0'), ('_27P3.Pickup.Group1', '0'), ('_27P3.Pickup.Group2', '0'), ('_27P3.Pickup.Group3', '0'), ('_27P4.Pickup.Group0', '0'), ('_27P4.Pickup.Group1', '0'), ('_27P4.Pickup.Group2', '0'), ('_27P4.Pickup.Group3', '0'), ('_27P5.Pickup.Group0', '0'), ('_27P5.Pickup.Group1', '0'), ('_27P5.Pickup.Group2', '0'), ('_27P5.Pickup.Group3', '0'), ('_27P1.TimeDelay.Group0', '50'), ('_27P1.TimeDelay.Group1', '50'), ('_27P1.TimeDelay.Group2', '50'), ('_27P1.TimeDelay.Group3', '50'), ('_27P2.TimeDelay.Group0', '50'), ('_27P2.TimeDelay.Group1', '50'), ('_27P2.TimeDelay.Group2', '50'), ('_27P2.TimeDelay.Group3', '50'), ('_27P3.TimeDelay.Group0', '50'), ('_27P3.TimeDelay.Group1', '50'), ('_27P3.TimeDelay.Group2', '50'), ('_27P3.TimeDelay.Group3', '50'), ('_27P4.TimeDelay.Group0', '50'), ('_27P4.TimeDelay.Group1', '50'), ('_27P4.TimeDelay.Group2', '50'), ('_27P4.TimeDelay.Group3', '50'), ('_27P5.TimeDelay.Group0', '50'), ('_27P5.TimeDelay.Group1', '50'), ('_27P5.TimeDelay.Group2', '50'), ('_27P5.TimeDelay.Group3', '50'), ('_27P1.InhibitLevel.Group0', '40'), ('_27P1.InhibitLevel.Group1', '40'), ('_27P1.InhibitLevel.Group2', '40'), ('_27P1.InhibitLevel.Group3', '40'), ('_27P2.InhibitLevel.Group0', '40'), ('_27P2.InhibitLevel.Group1', '40'), ('_27P2.InhibitLevel.Group2', '40'), ('_27P2.InhibitLevel.Group3', '40'), ('_27P3.InhibitLevel.Group0', '40'), ('_27P3.InhibitLevel.Group1', '40'), ('_27P3.InhibitLevel.Group2', '40'), ('_27P3.InhibitLevel.Group3', '40'), ('_27P4.InhibitLevel.Group0', '40'), ('_27P4.InhibitLevel.Group1', '40'), ('_27P4.InhibitLevel.Group2', '40'), ('_27P4.InhibitLevel.Group3', '40'), ('_27P5.InhibitLevel.Group0', '40'), ('_27P5.InhibitLevel.Group1', '40'), ('_27P5.InhibitLevel.Group2', '40'), ('_27P5.InhibitLevel.Group3', '40');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_27XView', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_27XView', '27XView', 'GroupBox', 0, '27X Auxiliary Undervoltage', -1, 'M'),
    ('_27XView', '27XView.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_27XView', '27XView.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_27XView', '27XView.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_27XView', '27XView.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27XView_______X1:Mode', 3, '_27XX1.Mode.Group#', '10300000,20300000,30300000,40300000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X2:Mode', 3, '_27XX2.Mode.Group#', '10300100,20300100,30300100,40300100', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X3:Mode', 3, '_27XX3.Mode.Group#', '10300200,20300200,30300200,40300200', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X4:Mode', 3, '_27XX4.Mode.Group#', '10300300,20300300,30300300,40300300', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_27XView_______X1:Pickup', 3, '_27XX1.Pickup.Group#', '10300002,20300002,30300002,40300002', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X2:Pickup', 3, '_27XX2.Pickup.Group#', '10300102,20300102,30300102,40300102', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X3:Pickup', 3, '_27XX3.Pickup.Group#', '10300202,20300202,30300202,40300202', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X4:Pickup', 3, '_27XX4.Pickup.Group#', '10300302,20300302,30300302,40300302', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_27XView_______X1:TimeDelay', 3, '_27XX1.TimeDelay.Group#', '10300003,20300003,30300003,40300003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27XView_______X2:TimeDelay', 3, '_27XX2.TimeDelay.Group#', '10300103,20300103,30300103,40300103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27XView_______X3:TimeDelay', 3, '_27XX3.TimeDelay.Group#', '10300203,20300203,30300203,40300203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27XView_______X4:TimeDelay', 3, '_27XX4.TimeDelay.Group#', '10300303,20300303,30300303,40300303', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_27XView_______X1:InhibitLevel', 3, '_27XX1.InhibitLevel.Group#', '10300004,20300004,30300004,40300004', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27XView_______X2:InhibitLevel', 3, '_27XX2.InhibitLevel.Group#', '10300104,20300104,30300104,40300104', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27XView_______X3:InhibitLevel', 3, '_27XX3.InhibitLevel.Group#', '10300204,20300204,30300204,40300204', 'Voltage', 'Inhibit Level', 1, 6, '', 1),
    ('_27XView_______X4:InhibitLevel', 3, '_27XX4.InhibitLevel.Group#', '10300304,20300304,30300304,40300304', 'Voltage', 'Inhibit Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_27XX1.Mode.Group0', '0'), ('_27XX1.Mode.Group1', '0'), ('_27XX1.Mode.Group2', '0'), ('_27XX1.Mode.Group3', '0'), ('_27XX2.Mode.Group0', '0'), ('_27XX2.Mode.Group1', '0'), ('_27XX2.Mode.Group2', '0'), ('_27XX2.Mode.Group3', '0'), ('_27XX3.Mode.Group0', '0'), ('_27XX3.Mode.Group1', '0'), ('_27XX3.Mode.Group2', '0'), ('_27XX3.Mode.Group3', '0'), ('_27XX4.Mode.Group0', '0'), ('_27XX4.Mode.Group1', '0'), ('_27XX4.Mode.Group2', '0'), ('_27XX4.Mode.Group3', '0'), ('_27XX1.Pickup.Group0', '0'), ('_27XX1.Pickup.Group1', '0'), ('_27XX1.Pickup.Group2', '0'), ('_27XX1.Pickup.Group3', '0'), ('_27XX2.Pickup.Group0', '0'), ('_27XX2.Pickup.Group1', '0'), ('_27XX2.Pickup.Group2', '0'), ('_27XX2.Pickup.Group3', '0'), ('_27XX3.Pickup.Group0', '0'), ('_27XX3.Pickup.Group1', '0'), ('_27XX3.Pickup.Group2', '0'), ('_27XX3.Pickup.Group3', '0'), ('_27XX4.Pickup.Group0', '0'), ('_27XX4.Pickup.Group1', '0'), ('_27XX4.Pickup.Group2', '0'), ('_27XX4.Pickup.Group3', '0'), ('_27XX1.TimeDelay.Group0', '50'), ('_27XX1.TimeDelay.Group1', '50'), ('_27XX1.TimeDelay.Group2', '50'), ('_27XX1.TimeDelay.Group3', '50'), ('_27XX2.TimeDelay.Group0', '50'), ('_27XX2.TimeDelay.Group1', '50'), ('_27XX2.TimeDelay.Group2', '50'), ('_27XX2.TimeDelay.Group3', '50'), ('_27XX3.TimeDelay.Group0', '50'), ('_27XX3.TimeDelay.Group1', '50'), ('_27XX3.TimeDelay.Group2', '50'), ('_27XX3.TimeDelay.Group3', '50'), ('_27XX4.TimeDelay.Group0', '50'), ('_27XX4.TimeDelay.Group1', '50'), ('_27XX4.TimeDelay.Group2', '50'), ('_27XX4.TimeDelay.Group3', '50'), ('_27XX1.InhibitLevel.Group0', '40'), ('_27XX1.InhibitLevel.Group1', '40'), ('_27XX1.InhibitLevel.Group2', '40'), ('_27XX1.InhibitLevel.Group3', '40'), ('_27XX2.InhibitLevel.Group0', '40'), ('_27XX2.InhibitLevel.Group1', '40'), ('_27XX2.InhibitLevel.Group2', '40'), ('_27XX2.InhibitLevel.Group3', '40'), ('_27XX3.InhibitLevel.Group0', '40'), ('_27XX3.InhibitLevel.Group1', '40'), ('_27XX3.InhibitLevel.Group2', '40'), ('_27XX3.InhibitLevel.Group3', '40'), ('_27XX4.InhibitLevel.Group0', '40'), ('_27XX4.InhibitLevel.Group1', '40'), ('_27XX4.InhibitLevel.Group2', '40'), ('_27XX4.InhibitLevel.Group3', '40');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_32View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_32View', '32View', 'GroupBox', 0, '32 Directional Power', -1, 'M'),
    ('_32View', '32View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_32View', '32View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_32View', '32View.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_32View', '32View.OverUnder', 'ComboBox', 4, 'Over/Under', -1, 'M'),
    ('_32View', '32View.Direction', 'ComboBox', 5, 'Direction', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_32View________1:Mode', 3, '_321.Mode.Group#', '10400000,20400000,30400000,40400000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_32View________2:Mode', 3, '_322.Mode.Group#', '10400100,20400100,30400100,40400100', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_32View________1:Pickup', 3, '_321.Pickup.Group#', '10400002,20400002,30400002,40400002', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_32View________2:Pickup', 3, '_322.Pickup.Group#', '10400102,20400102,30400102,40400102', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_32View________1:TimeDelay', 3, '_321.TimeDelay.Group#', '10400003,20400003,30400003,40400003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_32View________2:TimeDelay', 3, '_322.TimeDelay.Group#', '10400103,20400103,30400103,40400103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_32View________1:OverUnder', 3, '_321.OverUnder.Group#', '10400005,20400005,30400005,40400005', 'List', 'Over/Under', 1, 6, 'OverUnderList', 1),
    ('_32View________2:OverUnder', 3, '_322.OverUnder.Group#', '10400105,20400105,30400105,40400105', 'List', 'Over/Under', 1, 6, 'OverUnderList', 1),
    ('_32View________1:Direction', 3, '_321.Direction.Group#', '10400006,20400006,30400006,40400006', 'List', 'Direction', 1, 6, 'DirectionList', 1),
    ('_32View________2:Direction', 3, '_322.Direction.Group#', '10400106,20400106,30400106,40400106', 'List', 'Direction', 1, 6, 'DirectionList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_321.Mode.Group0', '0'), ('_321.Mode.Group1', '0'), ('_321.Mode.Group2', '0'), ('_321.Mode.Group3', '0'), ('_322.Mode.Group0', '0'), ('_322.Mode.Group1', '0'), ('_322.Mode.Group2', '0'), ('_322.Mode.Group3', '0'), ('_321.Pickup.Group0', '0'), ('_321.Pickup.Group1', '0'), ('_321.Pickup.Group2', '0'), ('_321.Pickup.Group3', '0'), ('_322.Pickup.Group0', '0'), ('_322.Pickup.Group1', '0'), ('_322.Pickup.Group2', '0'), ('_322.Pickup.Group3', '0'), ('_321.TimeDelay.Group0', '50'), ('_321.TimeDelay.Group1', '50'), ('_321.TimeDelay.Group2', '50'), ('_321.TimeDelay.Group3', '50'), ('_322.TimeDelay.Group0', '50'), ('_322.TimeDelay.Group1', '50'), ('_322.TimeDelay.Group2', '50'), ('_322.TimeDelay.Group3', '50'), ('_321.OverUnder.Group0', '0'), ('_321.OverUnder.Group1', '0'), ('_321.OverUnder.Group2', '0'), ('_321.OverUnder.Group3', '0'), ('_322.OverUnder.Group0', '0'), ('_322.OverUnder.Group1', '0'), ('_322.OverUnder.Group2', '0'), ('_322.OverUnder.Group3', '0'), ('_321.Direction.Group0', '0'), ('_321.Direction.Group1', '0'), ('_321.Direction.Group2', '0'), ('_321.Direction.Group3', '0'), ('_322.Direction.Group0', '0'), ('_322.Direction.Group1', '0'), ('_322.Direction.Group2', '0'), ('_322.Direction.Group3', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_50View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_50View', '50View', 'GroupBox', 0, '50 Instantaneous Overcurrent', -1, 'M'),
    ('_50View', '50View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_50View', '50View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_50View', '50View.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_50View', '50View.Source', 'ComboBox', 4, 'Source', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_50View________1:Mode', 3, '_501.Mode.Group#', '10700000,20700000,30700000,40700000', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________2:Mode', 3, '_502.Mode.Group#', '10700100,20700100,30700100,40700100', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________3:Mode', 3, '_503.Mode.Group#', '10700200,20700200,30700200,40700200', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________4:Mode', 3, '_504.Mode.Group#', '10700300,20700300,30700300,40700300', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________5:Mode', 3, '_505.Mode.Group#', '10700400,20700400,30700400,40700400', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________6:Mode', 3, '_506.Mode.Group#', '10700500,20700500,30700500,40700500', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_50View________1:Pickup', 3, '_501.Pickup.Group#', '10700002,20700002,30700002,40700002', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________2:Pickup', 3, '_502.Pickup.Group#', '10700102,20700102,30700102,40700102', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________3:Pickup', 3, '_503.Pickup.Group#', '10700202,20700202,30700202,40700202', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________4:Pickup', 3, '_504.Pickup.Group#', '10700302,20700302,30700302,40700302', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________5:Pickup', 3, '_505.Pickup.Group#', '10700402,20700402,30700402,40700402', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________6:Pickup', 3, '_506.Pickup.Group#', '10700502,20700502,30700502,40700502', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_50View________1:TimeDelay', 3, '_501.TimeDelay.Group#', '10700003,20700003,30700003,40700003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________2:TimeDelay', 3, '_502.TimeDelay.Group#', '10700103,20700103,30700103,40700103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________3:TimeDelay', 3, '_503.TimeDelay.Group#', '10700203,20700203,30700203,40700203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________4:TimeDelay', 3, '_504.TimeDelay.Group#', '10700303,20700303,30700303,40700303', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________5:TimeDelay', 3, '_505.TimeDelay.Group#', '10700403,20700403,30700403,40700403', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________6:TimeDelay', 3, '_506.TimeDelay.Group#', '10700503,20700503,30700503,40700503', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_50View________1:Source', 3, '_501.Source.Group#', '10700005,20700005,30700005,40700005', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_50View________2:Source', 3, '_502.Source.Group#', '10700105,20700105,30700105,40700105', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_50View________3:Source', 3, '_503.Source.Group#', '10700205,20700205,30700205,40700205', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_50View________4:Source', 3, '_504.Source.Group#', '10700305,20700305,30700305,40700305', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_50View________5:Source', 3, '_505.Source.Group#', '10700405,20700405,30700405,40700405', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_50View________6:Source', 3, '_506.Source.Group#', '10700505,20700505,30700505,40700505', 'List', 'Source', 1, 6, 'SourceList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_501.Mode.Group0', '0'), ('_501.Mode.Group1', '0'), ('_501.Mode.Group2', '0'), ('_501.Mode.Group3', '0'), ('_502.Mode.Group0', '0'), ('_502.Mode.Group1', '0'), ('_502.Mode.Group2', '0'), ('_502.Mode.Group3', '0'), ('_503.Mode.Group0', '0'), ('_503.Mode.Group1', '0'), ('_503.Mode.Group2', '0'), ('_503.Mode.Group3', '0'), ('_504.Mode.Group0', '0'), ('_504.Mode.Group1', '0'), ('_504.Mode.Group2', '0'), ('_504.Mode.Group3', '0'), ('_505.Mode.Group0', '0'), ('_505.Mode.Group1', '0'), ('_505.Mode.Group2', '0'), ('_505.Mode.Group3', '0'), ('_506.Mode.Group0', '0'), ('_506.Mode.Group1', '0'), ('_506.Mode.Group2', '0'), ('_506.Mode.Group3', '0'), ('_501.Pickup.Group0', '0'), ('_501.Pickup.Group1', '0'), ('_501.Pickup.Group2', '0'), ('_501.Pickup.Group3', '0'), ('_502.Pickup.Group0', '0'), ('_502.Pickup.Group1', '0'), ('_502.Pickup.Group2', '0'), ('_502.Pickup.Group3', '0'), ('_503.Pickup.Group0', '0'), ('_503.Pickup.Group1', '0'), ('_503.Pickup.Group2', '0'), ('_503.Pickup.Group3', '0'), ('_504.Pickup.Group0', '0'), ('_504.Pickup.Group1', '0'), ('_504.Pickup.Group2', '0'), ('_504.Pickup.Group3', '0'), ('_505.Pickup.Group0', '0'), ('_505.Pickup.Group1', '0'), ('_505.Pickup.Group2', '0'), ('_505.Pickup.Group3', '0'), ('_506.Pickup.Group0', '0'), ('_506.Pickup.Group1', '0'), ('_506.Pickup.Group2', '0'), ('_506.Pickup.Group3', '0'), ('_501.TimeDelay.Group0', '50'), ('_501.TimeDelay.Group1', '50'), ('_501.TimeDelay.Group2', '50'), ('_501.TimeDelay.Group3', '50'), ('_502.TimeDelay.Group0', '50'), ('_502.TimeDelay.Group1', '50'), ('_502.TimeDelay.Group2', '50'), ('_502.TimeDelay.Group3', '50'), ('_503.TimeDelay.Group0', '50'), ('_503.TimeDelay.Group1', '50'), ('_503.TimeDelay.Group2', '50'), ('_503.TimeDelay.Group3', '50'), ('_504.TimeDelay.Group0', '50'), ('_504.TimeDelay.Group1', '50'), ('_504.TimeDelay.Group2', '50'), ('_504.TimeDelay.Group3', '50'), ('_505.TimeDelay.Group0', '50'), ('_505.TimeDelay.Group1', '50'), ('_505.TimeDelay.Group2', '50'), ('_505.TimeDelay.Group3', '50'), ('_506.TimeDelay.Group0', '50'), ('_506.TimeDelay.Group1', '50'), ('_506.TimeDelay.Group2', '50'), ('_506.TimeDelay.Group3', '50'), ('_501.Source.Group0', '0'), ('_501.Source.Group1', '0'), ('_501.Source.Group2', '0'), ('_501.Source.Group3', '0'), ('_502.Source.Group0', '0'), ('_502.Source.Group1', '0'), ('_502.Source.Group2', '0'), ('_502.Source.Group3', '0'), ('_503.Source.Group0', '0'), ('_503.Source.Group1', '0'), ('_503.Source.Group2', '0'), ('_503.Source.Group3', '0'), ('_504.Source.Group0', '0'), ('_504.Source.Group1', '0'), ('_504.Source.Group2', '0'), ('_504.Source.Group3', '0'), ('_505.Source.Group0', '0'), ('_505.Source.Group1', '0'), ('_505.Source.Group2', '0'), ('_505.Source.Group3', '0'), ('_506.Source.Group0', '0'), ('_506.Source.Group1', '0'), ('_506.Source.Group2', '0'), ('_506.Source.Group3', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_51View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_51View', '51View', 'GroupBox', 0, '51 Inverse Time Overcurrent', -1, 'M'),
    ('_51View', '51View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_51View', '51View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_51View', '51View.Curve', 'ComboBox', 3, 'Curve', -1, 'M'),
    ('_51View', '51View.TimeDial', 'NumericTextBox', 4, 'Time Dial', -1, 'M'),
    ('_51View', '51View.Source', 'ComboBox', 5, 'Source', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_51View________1:Mode', 3, '_511.Mode.Group#', '10800000,20800000,30800000,40800000', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________2:Mode', 3, '_512.Mode.Group#', '10800100,20800100,30800100,40800100', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________3:Mode', 3, '_513.Mode.Group#', '10800200,20800200,30800200,40800200', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________4:Mode', 3, '_514.Mode.Group#', '10800300,20800300,30800300,40800300', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________5:Mode', 3, '_515.Mode.Group#', '10800400,20800400,30800400,40800400', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________6:Mode', 3, '_516.Mode.Group#', '10800500,20800500,30800500,40800500', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________7:Mode', 3, '_517.Mode.Group#', '10800600,20800600,30800600,40800600', 'List', 'Mode', 1, 6, '_50ModeList', 1),
    ('_51View________1:Pickup', 3, '_511.Pickup.Group#', '10800002,20800002,30800002,40800002', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________2:Pickup', 3, '_512.Pickup.Group#', '10800102,20800102,30800102,40800102', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________3:Pickup', 3, '_513.Pickup.Group#', '10800202,20800202,30800202,40800202', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________4:Pickup', 3, '_514.Pickup.Group#', '10800302,20800302,30800302,40800302', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________5:Pickup', 3, '_515.Pickup.Group#', '10800402,20800402,30800402,40800402', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________6:Pickup', 3, '_516.Pickup.Group#', '10800502,20800502,30800502,40800502', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________7:Pickup', 3, '_517.Pickup.Group#', '10800602,20800602,30800602,40800602', 'Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________1:Curve', 3, '_511.Curve.Group#', '10800004,20800004,30800004,40800004', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________2:Curve', 3, '_512.Curve.Group#', '10800104,20800104,30800104,40800104', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________3:Curve', 3, '_513.Curve.Group#', '10800204,20800204,30800204,40800204', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________4:Curve', 3, '_514.Curve.Group#', '10800304,20800304,30800304,40800304', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________5:Curve', 3, '_515.Curve.Group#', '10800404,20800404,30800404,40800404', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________6:Curve', 3, '_516.Curve.Group#', '10800504,20800504,30800504,40800504', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________7:Curve', 3, '_517.Curve.Group#', '10800604,20800604,30800604,40800604', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________1:TimeDial', 3, '_511.TimeDial.Group#', '10800003,20800003,30800003,40800003', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________2:TimeDial', 3, '_512.TimeDial.Group#', '10800103,20800103,30800103,40800103', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________3:TimeDial', 3, '_513.TimeDial.Group#', '10800203,20800203,30800203,40800203', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________4:TimeDial', 3, '_514.TimeDial.Group#', '10800303,20800303,30800303,40800303', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________5:TimeDial', 3, '_515.TimeDial.Group#', '10800403,20800403,30800403,40800403', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________6:TimeDial', 3, '_516.TimeDial.Group#', '10800503,20800503,30800503,40800503', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________7:TimeDial', 3, '_517.TimeDial.Group#', '10800603,20800603,30800603,40800603', 'TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________1:Source', 3, '_511.Source.Group#', '10800005,20800005,30800005,40800005', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________2:Source', 3, '_512.Source.Group#', '10800105,20800105,30800105,40800105', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________3:Source', 3, '_513.Source.Group#', '10800205,20800205,30800205,40800205', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________4:Source', 3, '_514.Source.Group#', '10800305,20800305,30800305,40800305', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________5:Source', 3, '_515.Source.Group#', '10800405,20800405,30800405,40800405', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________6:Source', 3, '_516.Source.Group#', '10800505,20800505,30800505,40800505', 'List', 'Source', 1, 6, 'SourceList', 1),
    ('_51View________7:Source', 3, '_517.Source.Group#', '10800605,20800605,30800605,40800605', 'List', 'Source', 1, 6, 'SourceList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_511.Mode.Group0', '0'), ('_511.Mode.Group1', '0'), ('_511.Mode.Group2', '0'), ('_511.Mode.Group3', '0'), ('_512.Mode.Group0', '0'), ('_512.Mode.Group1', '0'), ('_512.Mode.Group2', '0'), ('_512.Mode.Group3', '0'), ('_513.Mode.Group0', '0'), ('_513.Mode.Group1', '0'), ('_513.Mode.Group2', '0'), ('_513.Mode.Group3', '0'), ('_514.Mode.Group0', '0'), ('_514.Mode.Group1', '0'), ('_514.Mode.Group2', '0'), ('_514.Mode.Group3', '0'), ('_515.Mode.Group0', '0'), ('_515.Mode.Group1', '0'), ('_515.Mode.Group2', '0'), ('_515.Mode.Group3', '0'), ('_516.Mode.Group0', '0'), ('_516.Mode.Group1', '0'), ('_516.Mode.Group2', '0'), ('_516.Mode.Group3', '0'), ('_517.Mode.Group0', '0'), ('_517.Mode.Group1', '0'), ('_517.Mode.Group2', '0'), ('_517.Mode.Group3', '0'), ('_511.Pickup.Group0', '0'), ('_511.Pickup.Group1', '0'), ('_511.Pickup.Group2', '0'), ('_511.Pickup.Group3', '0'), ('_512.Pickup.Group0', '0'), ('_512.Pickup.Group1', '0'), ('_512.Pickup.Group2', '0'), ('_512.Pickup.Group3', '0'), ('_513.Pickup.Group0', '0'), ('_513.Pickup.Group1', '0'), ('_513.Pickup.Group2', '0'), ('_513.Pickup.Group3', '0'), ('_514.Pickup.Group0', '0'), ('_514.Pickup.Group1', '0'), ('_514.Pickup.Group2', '0'), ('_514.Pickup.Group3', '0'), ('_515.Pickup.Group0', '0'), ('_515.Pickup.Group1', '0'), ('_515.Pickup.Group2', '0'), ('_515.Pickup.Group3', '0'), ('_516.Pickup.Group0', '0'), ('_516.Pickup.Group1', '0'), ('_516.Pickup.Group2', '0'), ('_516.Pickup.Group3', '0'), ('_517.Pickup.Group0', '0'), ('_517.Pickup.Group1', '0'), ('_517.Pickup.Group2', '0'), ('_517.Pickup.Group3', '0'), ('_511.Curve.Group0', '0'), ('_511.Curve.Group1', '0'), ('_511.Curve.Group2', '0'), ('_511.Curve.Group3', '0'), ('_512.Curve.Group0', '0'), ('_512.Curve.Group1', '0'), ('_512.Curve.Group2', '0'), ('_512.Curve.Group3', '0'), ('_513.Curve.Group0', '0'), ('_513.Curve.Group1', '0'), ('_513.Curve.Group2', '0'), ('_513.Curve.Group3', '0'), ('_514.Curve.Group0', '0'), ('_514.Curve.Group1', '0'), ('_514.Curve.Group2', '0'), ('_514.Curve.Group3', '0'), ('_515.Curve.Group0', '0'), ('_515.Curve.Group1', '0'), ('_515.Curve.Group2', '0'), ('_515.Curve.Group3', '0'), ('_516.Curve.Group0', '0'), ('_516.Curve.Group1', '0'), ('_516.Curve.Group2', '0'), ('_516.Curve.Group3', '0'), ('_517.Curve.Group0', '0'), ('_517.Curve.Group1', '0'), ('_517.Curve.Group2', '0'), ('_517.Curve.Group3', '0'), ('_511.TimeDial.Group0', '1'), ('_511.TimeDial.Group1', '1'), ('_511.TimeDial.Group2', '1'), ('_511.TimeDial.Group3', '1'), ('_512.TimeDial.Group0', '1'), ('_512.TimeDial.Group1', '1'), ('_512.TimeDial.Group2', '1'), ('_512.TimeDial.Group3', '1'), ('_513.TimeDial.Group0', '1'), ('_513.TimeDial.Group1', '1'), ('_513.TimeDial.Group2', '1'), ('_513.TimeDial.Group3', '1'), ('_514.TimeDial.Group0', '1'), ('_514.TimeDial.Group1', '1'), ('_514.TimeDial.Group2', '1'), ('_514.TimeDial.Group3', '1'), ('_515.TimeDial.Group0', '1'), ('_515.TimeDial.Group1', '1'), ('_515.TimeDial.Group2', '1'), ('_515.TimeDial.Group3', '1'), ('_516.TimeDial.Group0', '1'), ('_516.TimeDial.Group1', '1'), ('_516.TimeDial.Group2', '1'), ('_516.TimeDial.Group3', '1'), ('_517.TimeDial.Group0', '1'), ('_517.TimeDial.Group1', '1'), ('_517.TimeDial.Group2', '1'), ('_517.TimeDial.Group3', '1'), ('_511.Source.Group0', '0'), ('_511.Source.Group1', '0'), ('_511.Source.Group2', '0'), ('_511.Source.Group3', '0'), ('_512.Source.Group0', '0'), ('_512.Source.Group1', '0'), ('_512.Source.Group2', '0'), ('_512.Source.Group3', '0'), ('_513.Source.Group0', '0'), ('_513.Source.Group1', '0'), ('_513.Source.Group2', '0'), ('_513.Source.Group3', '0'), ('_514.Source.Group0', '0'), ('_514.Source.Group1', '0'), ('_514.Source.Group2', '0'), ('_514.Source.Group3', '0'), ('_515.Source.Group0', '0'), ('_515.Source.Group1', '0'), ('_515.Source.Group2', '0'), ('_515.Source.Group3', '0'), ('_516.Source.Group0', '0'), ('_516.Source.Group1', '0'), ('_516.Source.Group2', '0'), ('_516.Source.Group3', '0'), ('_517.Source.Group0', '0'), ('_517.Source.Group1', '0'), ('_517.Source.Group2', '0'), ('_517.Source.Group3', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_59View', '59View', 'GroupBox', 0, '59 Phase Overvoltage', -1, 'M'),
    ('_59View', '59View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_59View', '59View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_59View', '59View.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________P1:Mode', 3, '_59P1.Mode.Group#', '10500000,20500000,30500000,40500000', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_59View________P2:Mode', 3, '_59P2.Mode.Group#', '10500100,20500100,30500100,40500100', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_59View________P3:Mode', 3, '_59P3.Mode.Group#', '10500200,20500200,30500200,40500200', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_59View________P4:Mode', 3, '_59P4.Mode.Group#', '10500300,20500300,30500300,40500300', 'List', 'Mode', 1, 6, 'OnOffList', 1),
    ('_59View________P1:Pickup', 3, '_59P1.Pickup.Group#', '10500002,20500002,30500002,40500002', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59View________P2:Pickup', 3, '_59P2.Pickup.Group#', '10500102,20500102,30500102,40500102', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59View________P3:Pickup', 3, '_59P3.Pickup.Group#', '10500202,20500202,30500202,40500202', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59View________P4:Pickup', 3, '_59P4.Pickup.Group#', '10500302,20500302,30500302,40500302', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59View________P1:TimeDelay', 3, '_59P1.TimeDelay.Group#', '10500003,20500003,30500003,40500003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59View________P2:TimeDelay', 3, '_59P2.TimeDelay.Group#', '10500103,20500103,30500103,40500103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59View________P3:TimeDelay', 3, '_59P3.TimeDelay.Group#', '10500203,20500203,30500203,40500203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59View________P4:TimeDelay', 3, '_59P4.TimeDelay.Group#', '10500303,20500303,30500303,40500303', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_59P1.Mode.Group0', '0'), ('_59P1.Mode.Group1', '0'), ('_59P1.Mode.Group2', '0'), ('_59P1.Mode.Group3', '0'), ('_59P2.Mode.Group0', '0'), ('_59P2.Mode.Group1', '0'), ('_59P2.Mode.Group2', '0'), ('_59P2.Mode.Group3', '0'), ('_59P3.Mode.Group0', '0'), ('_59P3.Mode.Group1', '0'), ('_59P3.Mode.Group2', '0'), ('_59P3.Mode.Group3', '0'), ('_59P4.Mode.Group0', '0'), ('_59P4.Mode.Group1', '0'), ('_59P4.Mode.Group2', '0'), ('_59P4.Mode.Group3', '0'), ('_59P1.Pickup.Group0', '0'), ('_59P1.Pickup.Group1', '0'), ('_59P1.Pickup.Group2', '0'), ('_59P1.Pickup.Group3', '0'), ('_59P2.Pickup.Group0', '0'), ('_59P2.Pickup.Group1', '0'), ('_59P2.Pickup.Group2', '0'), ('_59P2.Pickup.Group3', '0'), ('_59P3.Pickup.Group0', '0'), ('_59P3.Pickup.Group1', '0'), ('_59P3.Pickup.Group2', '0'), ('_59P3.Pickup.Group3', '0'), ('_59P4.Pickup.Group0', '0'), ('_59P4.Pickup.Group1', '0'), ('_59P4.Pickup.Group2', '0'), ('_59P4.Pickup.Group3', '0'), ('_59P1.TimeDelay.Group0', '50'), ('_59P1.TimeDelay.Group1', '50'), ('_59P1.TimeDelay.Group2', '50'), ('_59P1.TimeDelay.Group3', '50'), ('_59P2.TimeDelay.Group0', '50'), ('_59P2.TimeDelay.Group1', '50'), ('_59P2.TimeDelay.Group2', '50'), ('_59P2.TimeDelay.Group3', '50'), ('_59P3.TimeDelay.Group0', '50'), ('_59P3.TimeDelay.Group1', '50'), ('_59P3.TimeDelay.Group2', '50'), ('_59P3.TimeDelay.Group3', '50'), ('_59P4.TimeDelay.Group0', '50'), ('_59P4.TimeDelay.Group1', '50'), ('_59P4.TimeDelay.Group2', '50'), ('_59P4.TimeDelay.Group3', '50');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59XView', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_59XView', '59XView', 'GroupBox', 0, '59X Auxiliary Overvoltage', -1, 'M'),
    ('_59XView', '59XView.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_59XView', '59XView.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_59XView', '59XView.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59XView_______X1:Mode', 3, '_59XX1.Mode.Group#', '10900000,20900000,30900000,40900000', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59XView_______X2:Mode', 3, '_59XX2.Mode.Group#', '10900100,20900100,30900100,40900100', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59XView_______X3:Mode', 3, '_59XX3.Mode.Group#', '10900200,20900200,30900200,40900200', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59XView_______X4:Mode', 3, '_59XX4.Mode.Group#', '10900300,20900300,30900300,40900300', 'List', 'Mode', 1, 6, '_27XModeList', 1),
    ('_59XView_______X1:Pickup', 3, '_59XX1.Pickup.Group#', '10900002,20900002,30900002,40900002', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59XView_______X2:Pickup', 3, '_59XX2.Pickup.Group#', '10900102,20900102,30900102,40900102', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59XView_______X3:Pickup', 3, '_59XX3.Pickup.Group#', '10900202,20900202,30900202,40900202', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59XView_______X4:Pickup', 3, '_59XX4.Pickup.Group#', '10900302,20900302,30900302,40900302', 'VoltagePickup', 'Pickup', 1, 6, '', 1),
    ('_59XView_______X1:TimeDelay', 3, '_59XX1.TimeDelay.Group#', '10900003,20900003,30900003,40900003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59XView_______X2:TimeDelay', 3, '_59XX2.TimeDelay.Group#', '10900103,20900103,30900103,40900103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59XView_______X3:TimeDelay', 3, '_59XX3.TimeDelay.Group#', '10900203,20900203,30900203,40900203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_59XView_______X4:TimeDelay', 3, '_59XX4.TimeDelay.Group#', '10900303,20900303,30900303,40900303', 'Time', 'Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_59XX1.Mode.Group0', '0'), ('_59XX1.Mode.Group1', '0'), ('_59XX1.Mode.Group2', '0'), ('_59XX1.Mode.Group3', '0'), ('_59XX2.Mode.Group0', '0'), ('_59XX2.Mode.Group1', '0'), ('_59XX2.Mode.Group2', '0'), ('_59XX2.Mode.Group3', '0'), ('_59XX3.Mode.Group0', '0'), ('_59XX3.Mode.Group1', '0'), ('_59XX3.Mode.Group2', '0'), ('_59XX3.Mode.Group3', '0'), ('_59XX4.Mode.Group0', '0'), ('_59XX4.Mode.Group1', '0'), ('_59XX4.Mode.Group2', '0'), ('_59XX4.Mode.Group3', '0'), ('_59XX1.Pickup.Group0', '0'), ('_59XX1.Pickup.Group1', '0'), ('_59XX1.Pickup.Group2', '0'), ('_59XX1.Pickup.Group3', '0'), ('_59XX2.Pickup.Group0', '0'), ('_59XX2.Pickup.Group1', '0'), ('_59XX2.Pickup.Group2', '0'), ('_59XX2.Pickup.Group3', '0'), ('_59XX3.Pickup.Group0', '0'), ('_59XX3.Pickup.Group1', '0'), ('_59XX3.Pickup.Group2', '0'), ('_59XX3.Pickup.Group3', '0'), ('_59XX4.Pickup.Group0', '0'), ('_59XX4.Pickup.Group1', '0'), ('_59XX4.Pickup.Group2', '0'), ('_59XX4.Pickup.Group3', '0'), ('_59XX1.TimeDelay.Group0', '50'), ('_59XX1.TimeDelay.Group1', '50'), ('_59XX1.TimeDelay.Group2', '50'), ('_59XX1.TimeDelay.Group3', '50'), ('_59XX2.TimeDelay.Group0', '50'), ('_59XX2.TimeDelay.Group1', '50'), ('_59XX2.TimeDelay.Group2', '50'), ('_59XX2.TimeDelay.Group3', '50'), ('_59XX3.TimeDelay.Group0', '50'), ('_59XX3.TimeDelay.Group1', '50'), ('_59XX3.TimeDelay.Group2', '50'), ('_59XX3.TimeDelay.Group3', '50'), ('_59XX4.TimeDelay.Group0', '50'), ('_59XX4.TimeDelay.Group1', '50'), ('_59XX4.TimeDelay.Group2', '50'), ('_59XX4.TimeDelay.Group3', '50');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_81View', 'protection', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_81View', '81View', 'GroupBox', 0, '81 Frequency', -1, 'M'),
    ('_81View', '81View.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_81View', '81View.Pickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_81View', '81View.TimeDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_81View', '81View.InhibitVoltage', 'NumericTextBox', 5, 'Inhibit Voltage', -1, 'M'),
    ('_81View', '81View.Source', 'ComboBox', 4, 'Source', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_81View________1:Mode', 3, '_811.Mode.Group#', '11000000,21000000,31000000,41000000', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________2:Mode', 3, '_812.Mode.Group#', '11000100,21000100,31000100,41000100', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________3:Mode', 3, '_813.Mode.Group#', '11000200,21000200,31000200,41000200', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________4:Mode', 3, '_814.Mode.Group#', '11000300,21000300,31000300,41000300', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________5:Mode', 3, '_815.Mode.Group#', '11000400,21000400,31000400,41000400', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________6:Mode', 3, '_816.Mode.Group#', '11000500,21000500,31000500,41000500', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________7:Mode', 3, '_817.Mode.Group#', '11000600,21000600,31000600,41000600', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________8:Mode', 3, '_818.Mode.Group#', '11000700,21000700,31000700,41000700', 'List', 'Mode', 1, 6, '_81ModeList', 1),
    ('_81View________1:Pickup', 3, '_811.Pickup.Group#', '11000002,21000002,31000002,41000002', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________2:Pickup', 3, '_812.Pickup.Group#', '11000102,21000102,31000102,41000102', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________3:Pickup', 3, '_813.Pickup.Group#', '11000202,21000202,31000202,41000202', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________4:Pickup', 3, '_814.Pickup.Group#', '11000302,21000302,31000302,41000302', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________5:Pickup', 3, '_815.Pickup.Group#', '11000402,21000402,31000402,41000402', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________6:Pickup', 3, '_816.Pickup.Group#', '11000502,21000502,31000502,41000502', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________7:Pickup', 3, '_817.Pickup.Group#', '11000602,21000602,31000602,41000602', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________8:Pickup', 3, '_818.Pickup.Group#', '11000702,21000702,31000702,41000702', 'Frequency', 'Pickup', 1, 6, '', 1),
    ('_81View________1:TimeDelay', 3, '_811.TimeDelay.Group#', '11000003,21000003,31000003,41000003', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________2:TimeDelay', 3, '_812.TimeDelay.Group#', '11000103,21000103,31000103,41000103', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________3:TimeDelay', 3, '_813.TimeDelay.Group#', '11000203,21000203,31000203,41000203', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________4:TimeDelay', 3, '_814.TimeDelay.Group#', '11000303,21000303,31000303,41000303', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________5:TimeDelay', 3, '_815.TimeDelay.Group#', '11000403,21000403,31000403,41000403', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________6:TimeDelay', 3, '_816.TimeDelay.Group#', '11000503,21000503,31000503,41000503', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________7:TimeDelay', 3, '_817.TimeDelay.Group#', '11000603,21000603,31000603,41000603', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________8:TimeDelay', 3, '_818.TimeDelay.Group#', '11000703,21000703,31000703,41000703', 'Time', 'Time Delay', 1, 6, '', 1),
    ('_81View________1:InhibitVoltage', 3, '_811.InhibitVoltage.Group#', '11000004,21000004,31000004,41000004', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________2:InhibitVoltage', 3, '_812.InhibitVoltage.Group#', '11000104,21000104,31000104,41000104', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________3:InhibitVoltage', 3, '_813.InhibitVoltage.Group#', '11000204,21000204,31000204,41000204', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________4:InhibitVoltage', 3, '_814.InhibitVoltage.Group#', '11000304,21000304,31000304,41000304', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________5:InhibitVoltage', 3, '_815.InhibitVoltage.Group#', '11000404,21000404,31000404,41000404', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________6:InhibitVoltage', 3, '_816.InhibitVoltage.Group#', '11000504,21000504,31000504,41000504', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________7:InhibitVoltage', 3, '_817.InhibitVoltage.Group#', '11000604,21000604,31000604,41000604', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________8:InhibitVoltage', 3, '_818.InhibitVoltage.Group#', '11000704,21000704,31000704,41000704', 'Voltage', 'Inhibit Voltage', 1, 6, '', 1),
    ('_81View________1:Source', 3, '_811.Source.Group#', '11000005,21000005,31000005,41000005', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________2:Source', 3, '_812.Source.Group#', '11000105,21000105,31000105,41000105', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________3:Source', 3, '_813.Source.Group#', '11000205,21000205,31000205,41000205', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________4:Source', 3, '_814.Source.Group#', '11000305,21000305,31000305,41000305', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________5:Source', 3, '_815.Source.Group#', '11000405,21000405,31000405,41000405', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________6:Source', 3, '_816.Source.Group#', '11000505,21000505,31000505,41000505', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________7:Source', 3, '_817.Source.Group#', '11000605,21000605,31000605,41000605', 'List', 'Source', 1, 6, 'VSourceList', 1),
    ('_81View________8:Source', 3, '_818.Source.Group#', '11000705,21000705,31000705,41000705', 'List', 'Source', 1, 6, 'VSourceList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_811.Mode.Group0', '0'), ('_811.Mode.Group1', '0'), ('_811.Mode.Group2', '0'), ('_811.Mode.Group3', '0'), ('_812.Mode.Group0', '0'), ('_812.Mode.Group1', '0'), ('_812.Mode.Group2', '0'), ('_812.Mode.Group3', '0'), ('_813.Mode.Group0', '0'), ('_813.Mode.Group1', '0'), ('_813.Mode.Group2', '0'), ('_813.Mode.Group3', '0'), ('_814.Mode.Group0', '0'), ('_814.Mode.Group1', '0'), ('_814.Mode.Group2', '0'), ('_814.Mode.Group3', '0'), ('_815.Mode.Group0', '0'), ('_815.Mode.Group1', '0'), ('_815.Mode.Group2', '0'), ('_815.Mode.Group3', '0'), ('_816.Mode.Group0', '0'), ('_816.Mode.Group1', '0'), ('_816.Mode.Group2', '0'), ('_816.Mode.Group3', '0'), ('_817.Mode.Group0', '0'), ('_817.Mode.Group1', '0'), ('_817.Mode.Group2', '0'), ('_817.Mode.Group3', '0'), ('_818.Mode.Group0', '0'), ('_818.Mode.Group1', '0'), ('_818.Mode.Group2', '0'), ('_818.Mode.Group3', '0'), ('_811.Pickup.Group0', '60'), ('_811.Pickup.Group1', '60'), ('_811.Pickup.Group2', '60'), ('_811.Pickup.Group3', '60'), ('_812.Pickup.Group0', '60'), ('_812.Pickup.Group1', '60'), ('_812.Pickup.Group2', '60'), ('_812.Pickup.Group3', '60'), ('_813.Pickup.Group0', '60'), ('_813.Pickup.Group1', '60'), ('_813.Pickup.Group2', '60'), ('_813.Pickup.Group3', '60'), ('_814.Pickup.Group0', '60'), ('_814.Pickup.Group1', '60'), ('_814.Pickup.Group2', '60'), ('_814.Pickup.Group3', '60'), ('_815.Pickup.Group0', '60'), ('_815.Pickup.Group1', '60'), ('_815.Pickup.Group2', '60'), ('_815.Pickup.Group3', '60'), ('_816.Pickup.Group0', '60'), ('_816.Pickup.Group1', '60'), ('_816.Pickup.Group2', '60'), ('_816.Pickup.Group3', '60'), ('_817.Pickup.Group0', '60'), ('_817.Pickup.Group1', '60'), ('_817.Pickup.Group2', '60'), ('_817.Pickup.Group3', '60'), ('_818.Pickup.Group0', '60'), ('_818.Pickup.Group1', '60'), ('_818.Pickup.Group2', '60'), ('_818.Pickup.Group3', '60'), ('_811.TimeDelay.Group0', '50'), ('_811.TimeDelay.Group1', '50'), ('_811.TimeDelay.Group2', '50'), ('_811.TimeDelay.Group3', '50'), ('_812.TimeDelay.Group0', '50'), ('_812.TimeDelay.Group1', '50'), ('_812.TimeDelay.Group2', '50'), ('_812.TimeDelay.Group3', '50'), ('_813.TimeDelay.Group0', '50'), ('_813.TimeDelay.Group1', '50'), ('_813.TimeDelay.Group2', '50'), ('_813.TimeDelay.Group3', '50'), ('_814.TimeDelay.Group0', '50'), ('_814.TimeDelay.Group1', '50'), ('_814.TimeDelay.Group2', '50'), ('_814.TimeDelay.Group3', '50'), ('_815.TimeDelay.Group0', '50'), ('_815.TimeDelay.Group1', '50'), ('_815.TimeDelay.Group2', '50'), ('_815.TimeDelay.Group3', '50'), ('_816.TimeDelay.Group0', '50'), ('_816.TimeDelay.Group1', '50'), ('_816.TimeDelay.Group2', '50'), ('_816.TimeDelay.Group3', '50'), ('_817.TimeDelay.Group0', '50'), ('_817.TimeDelay.Group1', '50'), ('_817.TimeDelay.Group2', '50'), ('_817.TimeDelay.Group3', '50'), ('_818.TimeDelay.Group0', '50'), ('_818.TimeDelay.Group1', '50'), ('_818.TimeDelay.Group2', '50'), ('_818.TimeDelay.Group3', '50'), ('_811.InhibitVoltage.Group0', '40'), ('_811.InhibitVoltage.Group1', '40'), ('_811.InhibitVoltage.Group2', '40'), ('_811.InhibitVoltage.Group3', '40'), ('_812.InhibitVoltage.Group0', '40'), ('_812.InhibitVoltage.Group1', '40'), ('_812.InhibitVoltage.Group2', '40'), ('_812.InhibitVoltage.Group3', '40'), ('_813.InhibitVoltage.Group0', '40'), ('_813.InhibitVoltage.Group1', '40'), ('_813.InhibitVoltage.Group2', '40'), ('_813.InhibitVoltage.Group3', '40'), ('_814.InhibitVoltage.Group0', '40'), ('_814.InhibitVoltage.Group1', '40'), ('_814.InhibitVoltage.Group2', '40'), ('_814.InhibitVoltage.Group3', '40'), ('_815.InhibitVoltage.Group0', '40'), ('_815.InhibitVoltage.Group1', '40'), ('_815.InhibitVoltage.Group2', '40'), ('_815.InhibitVoltage.Group3', '40'), ('_816.InhibitVoltage.Group0', '40'), ('_816.InhibitVoltage.Group1', '40'), ('_816.InhibitVoltage.Group2', '40'), ('_816.InhibitVoltage.Group3', '40'), ('_817.InhibitVoltage.Group0', '40'), ('_817.InhibitVoltage.Group1', '40'), ('_817.InhibitVoltage.Group2', '40'), ('_817.InhibitVoltage.Group3', '40'), ('_818.InhibitVoltage.Group0', '40'), ('_818.InhibitVoltage.Group1', '40'), ('_818.InhibitVoltage.Group2', '40'), ('_818.InhibitVoltage.Group3', '40'), ('_811.Source.Group0', '0'), ('_811.Source.Group1', '0'), ('_811.Source.Group2', '0'), ('_811.Source.Group3', '0'), ('_812.Source.Group0', '0'), ('_812.Source.Group1', '0'), ('_812.Source.Group2', '0'), ('_812.Source.Group3', '0'), ('_813.Source.Group0', '0'), ('_813.Source.Group1', '0'), ('_813.Source.Group2', '0'), ('_813.Source.Group3', '0'), ('_814.Source.Group0', '0'), ('_814.Source.Group1', '0'), ('_814.Source.Group2', '0'), ('_814.Source.Group3', '0'), ('_815.Source.Group0', '0'), ('_815.Source.Group1', '0'), ('_815.Source.Group2', '0'), ('_815.Source.Group3', '0'), ('_816.Source.Group0', '0'), ('_816.Source.Group1', '0'), ('_816.Source.Group2', '0'), ('_816.Source.Group3', '0'), ('_817.Source.Group0', '0'), ('_817.Source.Group1', '0'), ('_817.Source.Group2', '0'), ('_817.Source.Group3', '0'), ('_818.Source.Group0', '0'), ('_818.Source.Group1', '0'), ('_818.Source.Group2', '0'), ('_818.Source.Group3', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_62View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_62View', 'Timers', 'GroupBox', 0, '62 Logic Timers', -1, 'M'),
    ('_62View', 'Timers.62_1TimerMode', 'ComboBox', 1, '62-1 Mode', -1, 'M'),
    ('_62View', 'Timers.62_1TimerTimer1', 'NumericTextBox', 2, '62-1 T1', -1, 'M'),
    ('_62View', 'Timers.62_1TimerTimer2', 'NumericTextBox', 3, '62-1 T2', -1, 'M'),
    ('_62View', 'Timers.62_2TimerMode', 'ComboBox', 4, '62-2 Mode', -1, 'M'),
    ('_62View', 'Timers.62_2TimerTimer1', 'NumericTextBox', 5, '62-2 T1', -1, 'M'),
    ('_62View', 'Timers.62_2TimerTimer2', 'NumericTextBox', 6, '62-2 T2', -1, 'M'),
    ('_62View', 'Timers.62_3TimerMode', 'ComboBox', 7, '62-3 Mode', -1, 'M'),
    ('_62View', 'Timers.62_3TimerTimer1', 'NumericTextBox', 8, '62-3 T1', -1, 'M'),
    ('_62View', 'Timers.62_3TimerTimer2', 'NumericTextBox', 9, '62-3 T2', -1, 'M'),
    ('_62View', 'Timers.62_4TimerMode', 'ComboBox', 10, '62-4 Mode', -1, 'M'),
    ('_62View', 'Timers.62_4TimerTimer1', 'NumericTextBox', 11, '62-4 T1', -1, 'M'),
    ('_62View', 'Timers.62_4TimerTimer2', 'NumericTextBox', 12, '62-4 T2', -1, 'M'),
    ('_62View', 'Timers.62_5TimerMode', 'ComboBox', 13, '62-5 Mode', -1, 'M'),
    ('_62View', 'Timers.62_5TimerTimer1', 'NumericTextBox', 14, '62-5 T1', -1, 'M'),
    ('_62View', 'Timers.62_5TimerTimer2', 'NumericTextBox', 15, '62-5 T2', -1, 'M'),
    ('_62View', 'Timers.62_6TimerMode', 'ComboBox', 16, '62-6 Mode', -1, 'M'),
    ('_62View', 'Timers.62_6TimerTimer1', 'NumericTextBox', 17, '62-6 T1', -1, 'M'),
    ('_62View', 'Timers.62_6TimerTimer2', 'NumericTextBox', 18, '62-6 T2', -1, 'M'),
    ('_62View', 'Timers.62_7TimerMode', 'ComboBox', 19, '62-7 Mode', -1, 'M'),
    ('_62View', 'Timers.62_7TimerTimer1', 'NumericTextBox', 20, '62-7 T1', -1, 'M'),
    ('_62View', 'Timers.62_7TimerTimer2', 'NumericTextBox', 21, '62-7 T2', -1, 'M'),
    ('_62View', 'Timers.62_8TimerMode', 'ComboBox', 22, '62-8 Mode', -1, 'M'),
    ('_62View', 'Timers.62_8TimerTimer1', 'NumericTextBox', 23, '62-8 T1', -1, 'M'),
    ('_62View', 'Timers.62_8TimerTimer2', 'NumericTextBox', 24, '62-8 T2', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_62View________:62_1TimerMode', 3, '_62_1.Mode.Group#', '11100000,21100000,31100000,41100000', 'List', '62-1 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_1TimerTimer1', 3, '_62_1.T1.Group#', '11100001,21100001,31100001,41100001', 'Time', '62-1 T1', 1, 6, '', 1),
    ('_62View________:62_1TimerTimer2', 3, '_62_1.T2.Group#', '11100002,21100002,31100002,41100002', 'Time', '62-1 T2', 1, 6, '', 1),
    ('_62View________:62_2TimerMode', 3, '_62_2.Mode.Group#', '11100100,21100100,31100100,41100100', 'List', '62-2 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_2TimerTimer1', 3, '_62_2.T1.Group#', '11100101,21100101,31100101,41100101', 'Time', '62-2 T1', 1, 6, '', 1),
    ('_62View________:62_2TimerTimer2', 3, '_62_2.T2.Group#', '11100102,21100102,31100102,41100102', 'Time', '62-2 T2', 1, 6, '', 1),
    ('_62View________:62_3TimerMode', 3, '_62_3.Mode.Group#', '11100200,21100200,31100200,41100200', 'List', '62-3 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_3TimerTimer1', 3, '_62_3.T1.Group#', '11100201,21100201,31100201,41100201', 'Time', '62-3 T1', 1, 6, '', 1),
    ('_62View________:62_3TimerTimer2', 3, '_62_3.T2.Group#', '11100202,21100202,31100202,41100202', 'Time', '62-3 T2', 1, 6, '', 1),
    ('_62View________:62_4TimerMode', 3, '_62_4.Mode.Group#', '11100300,21100300,31100300,41100300', 'List', '62-4 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_4TimerTimer1', 3, '_62_4.T1.Group#', '11100301,21100301,31100301,41100301', 'Time', '62-4 T1', 1, 6, '', 1),
    ('_62View________:62_4TimerTimer2', 3, '_62_4.T2.Group#', '11100302,21100302,31100302,41100302', 'Time', '62-4 T2', 1, 6, '', 1),
    ('_62View________:62_5TimerMode', 3, '_62_5.Mode.Group#', '11100400,21100400,31100400,41100400', 'List', '62-5 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_5TimerTimer1', 3, '_62_5.T1.Group#', '11100401,21100401,31100401,41100401', 'Time', '62-5 T1', 1, 6, '', 1),
    ('_62View________:62_5TimerTimer2', 3, '_62_5.T2.Group#', '11100402,21100402,31100402,41100402', 'Time', '62-5 T2', 1, 6, '', 1),
    ('_62View________:62_6TimerMode', 3, '_62_6.Mode.Group#', '11100500,21100500,31100500,41100500', 'List', '62-6 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_6TimerTimer1', 3, '_62_6.T1.Group#', '11100501,21100501,31100501,41100501', 'Time', '62-6 T1', 1, 6, '', 1),
    ('_62View________:62_6TimerTimer2', 3, '_62_6.T2.Group#', '11100502,21100502,31100502,41100502', 'Time', '62-6 T2', 1, 6, '', 1),
    ('_62View________:62_7TimerMode', 3, '_62_7.Mode.Group#', '11100600,21100600,31100600,41100600', 'List', '62-7 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_7TimerTimer1', 3, '_62_7.T1.Group#', '11100601,21100601,31100601,41100601', 'Time', '62-7 T1', 1, 6, '', 1),
    ('_62View________:62_7TimerTimer2', 3, '_62_7.T2.Group#', '11100602,21100602,31100602,41100602', 'Time', '62-7 T2', 1, 6, '', 1),
    ('_62View________:62_8TimerMode', 3, '_62_8.Mode.Group#', '11100700,21100700,31100700,41100700', 'List', '62-8 Mode', 1, 6, 'TimerModeList', 1),
    ('_62View________:62_8TimerTimer1', 3, '_62_8.T1.Group#', '11100701,21100701,31100701,41100701', 'Time', '62-8 T1', 1, 6, '', 1),
    ('_62View________:62_8TimerTimer2', 3, '_62_8.T2.Group#', '11100702,21100702,31100702,41100702', 'Time', '62-8 T2', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_62_1.Mode.Group0', '0'), ('_62_1.Mode.Group1', '0'), ('_62_1.Mode.Group2', '0'), ('_62_1.Mode.Group3', '0'), ('_62_1.T1.Group0', '0'), ('_62_1.T1.Group1', '0'), ('_62_1.T1.Group2', '0'), ('_62_1.T1.Group3', '0'), ('_62_1.T2.Group0', '0'), ('_62_1.T2.Group1', '0'), ('_62_1.T2.Group2', '0'), ('_62_1.T2.Group3', '0'), ('_62_2.Mode.Group0', '0'), ('_62_2.Mode.Group1', '0'), ('_62_2.Mode.Group2', '0'), ('_62_2.Mode.Group3', '0'), ('_62_2.T1.Group0', '0'), ('_62_2.T1.Group1', '0'), ('_62_2.T1.Group2', '0'), ('_62_2.T1.Group3', '0'), ('_62_2.T2.Group0', '0'), ('_62_2.T2.Group1', '0'), ('_62_2.T2.Group2', '0'), ('_62_2.T2.Group3', '0'), ('_62_3.Mode.Group0', '0'), ('_62_3.Mode.Group1', '0'), ('_62_3.Mode.Group2', '0'), ('_62_3.Mode.Group3', '0'), ('_62_3.T1.Group0', '0'), ('_62_3.T1.Group1', '0'), ('_62_3.T1.Group2', '0'), ('_62_3.T1.Group3', '0'), ('_62_3.T2.Group0', '0'), ('_62_3.T2.Group1', '0'), ('_62_3.T2.Group2', '0'), ('_62_3.T2.Group3', '0'), ('_62_4.Mode.Group0', '0'), ('_62_4.Mode.Group1', '0'), ('_62_4.Mode.Group2', '0'), ('_62_4.Mode.Group3', '0'), ('_62_4.T1.Group0', '0'), ('_62_4.T1.Group1', '0'), ('_62_4.T1.Group2', '0'), ('_62_4.T1.Group3', '0'), ('_62_4.T2.Group0', '0'), ('_62_4.T2.Group1', '0'), ('_62_4.T2.Group2', '0'), ('_62_4.T2.Group3', '0'), ('_62_5.Mode.Group0', '0'), ('_62_5.Mode.Group1', '0'), ('_62_5.Mode.Group2', '0'), ('_62_5.Mode.Group3', '0'), ('_62_5.T1.Group0', '0'), ('_62_5.T1.Group1', '0'), ('_62_5.T1.Group2', '0'), ('_62_5.T1.Group3', '0'), ('_62_5.T2.Group0', '0'), ('_62_5.T2.Group1', '0'), ('_62_5.T2.Group2', '0'), ('_62_5.T2.Group3', '0'), ('_62_6.Mode.Group0', '0'), ('_62_6.Mode.Group1', '0'), ('_62_6.Mode.Group2', '0'), ('_62_6.Mode.Group3', '0'), ('_62_6.T1.Group0', '0'), ('_62_6.T1.Group1', '0'), ('_62_6.T1.Group2', '0'), ('_62_6.T1.Group3', '0'), ('_62_6.T2.Group0', '0'), ('_62_6.T2.Group1', '0'), ('_62_6.T2.Group2', '0'), ('_62_6.T2.Group3', '0'), ('_62_7.Mode.Group0', '0'), ('_62_7.Mode.Group1', '0'), ('_62_7.Mode.Group2', '0'), ('_62_7.Mode.Group3', '0'), ('_62_7.T1.Group0', '0'), ('_62_7.T1.Group1', '0'), ('_62_7.T1.Group2', '0'), ('_62_7.T1.Group3', '0'), ('_62_7.T2.Group0', '0'), ('_62_7.T2.Group1', '0'), ('_62_7.T2.Group2', '0'), ('_62_7.T2.Group3', '0'), ('_62_8.Mode.Group0', '0'), ('_62_8.Mode.Group1', '0'), ('_62_8.Mode.Group2', '0'), ('_62_8.Mode.Group3', '0'), ('_62_8.T1.Group0', '0'), ('_62_8.T1.Group1', '0'), ('_62_8.T1.Group2', '0'), ('_62_8.T1.Group3', '0'), ('_62_8.T2.Group0', '0'), ('_62_8.T2.Group1', '0'), ('_62_8.T2.Group2', '0'), ('_62_8.T2.Group3', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_43SetupView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_43SetupView', 'Switches', 'GroupBox', 0, '43 Virtual Switches', -1, 'M'),
    ('_43SetupView', 'Switches._43Mode', 'ComboBox', 1, '43 Mode', -1, 'M'),
    ('_43SetupView', 'Switches._43NameLabel', 'TextBox', 2, '43 Name', -1, 'M'),
    ('_43SetupView', 'Switches._43OnLabel', 'TextBox', 3, '43 On Label', -1, 'M'),
    ('_43SetupView', 'Switches._43OffLabel', 'TextBox', 4, '43 Off Label', -1, 'M'),
    ('_43SetupView', 'Switches._143Mode', 'ComboBox', 5, '143 Mode', -1, 'M'),
    ('_43SetupView', 'Switches._143NameLabel', 'TextBox', 6, '143 Name', -1, 'M'),
    ('_43SetupView', 'Switches._143OnLabel', 'TextBox', 7, '143 On Label', -1, 'M'),
    ('_43SetupView', 'Switches._143OffLabel', 'TextBox', 8, '143 Off Label', -1, 'M'),
    ('_43SetupView', 'Switches._243Mode', 'ComboBox', 9, '243 Mode', -1, 'M'),
    ('_43SetupView', 'Switches._243NameLabel', 'TextBox', 10, '243 Name', -1, 'M'),
    ('_43SetupView', 'Switches._243OnLabel', 'TextBox', 11, '243 On Label', -1, 'M'),
    ('_43SetupView', 'Switches._243OffLabel', 'TextBox', 12, '243 Off Label', -1, 'M'),
    ('_43SetupView', 'Switches._343Mode', 'ComboBox', 13, '343 Mode', -1, 'M'),
    ('_43SetupView', 'Switches._343NameLabel', 'TextBox', 14, '343 Name', -1, 'M'),
    ('_43SetupView', 'Switches._343OnLabel', 'TextBox', 15, '343 On Label', -1, 'M'),
    ('_43SetupView', 'Switches._343OffLabel', 'TextBox', 16, '343 Off Label', -1, 'M'),
    ('_43SetupView', 'Switches._443Mode', 'ComboBox', 17, '443 Mode', -1, 'M'),
    ('_43SetupView', 'Switches._443NameLabel', 'TextBox', 18, '443 Name', -1, 'M'),
    ('_43SetupView', 'Switches._443OnLabel', 'TextBox', 19, '443 On Label', -1, 'M'),
    ('_43SetupView', 'Switches._443OffLabel', 'TextBox', 20, '443 Off Label', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_43SetupView___:_43Mode', 2, '_43.Mode', '1200000', 'List', '43 Mode', 1, 6, 'SwitchModeList', 1),
    ('_43SetupView___:_43NameLabel', 2, '_43.NameLabel', '1200005', 'Text', '43 Name', 1, 6, '', 1),
    ('_43SetupView___:_43OnLabel', 2, '_43.OnLabel', '1200006', 'Text', '43 On Label', 1, 6, '', 1),
    ('_43SetupView___:_43OffLabel', 2, '_43.OffLabel', '1200007', 'Text', '43 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_143Mode', 2, '_143.Mode', '1200100', 'List', '143 Mode', 1, 6, 'SwitchModeList', 1),
    ('_43SetupView___:_143NameLabel', 2, '_143.NameLabel', '1200105', 'Text', '143 Name', 1, 6, '', 1),
    ('_43SetupView___:_143OnLabel', 2, '_143.OnLabel', '1200106', 'Text', '143 On Label', 1, 6, '', 1),
    ('_43SetupView___:_143OffLabel', 2, '_143.OffLabel', '1200107', 'Text', '143 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_243Mode', 2, '_243.Mode', '1200200', 'List', '243 Mode', 1, 6, 'SwitchModeList', 1),
    ('_43SetupView___:_243NameLabel', 2, '_243.NameLabel', '1200205', 'Text', '243 Name', 1, 6, '', 1),
    ('_43SetupView___:_243OnLabel', 2, '_243.OnLabel', '1200206', 'Text', '243 On Label', 1, 6, '', 1),
    ('_43SetupView___:_243OffLabel', 2, '_243.OffLabel', '1200207', 'Text', '243 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_343Mode', 2, '_343.Mode', '1200300', 'List', '343 Mode', 1, 6, 'SwitchModeList', 1),
    ('_43SetupView___:_343NameLabel', 2, '_343.NameLabel', '1200305', 'Text', '343 Name', 1, 6, '', 1),
    ('_43SetupView___:_343OnLabel', 2, '_343.OnLabel', '1200306', 'Text', '343 On Label', 1, 6, '', 1),
    ('_43SetupView___:_343OffLabel', 2, '_343.OffLabel', '1200307', 'Text', '343 Off Label', 1, 6, '', 1),
    ('_43SetupView___:_443Mode', 2, '_443.Mode', '1200400', 'List', '443 Mode', 1, 6, 'SwitchModeList', 1),
    ('_43SetupView___:_443NameLabel', 2, '_443.NameLabel', '1200405', 'Text', '443 Name', 1, 6, '', 1),
    ('_43SetupView___:_443OnLabel', 2, '_443.OnLabel', '1200406', 'Text', '443 On Label', 1, 6, '', 1),
    ('_43SetupView___:_443OffLabel', 2, '_443.OffLabel', '1200407', 'Text', '443 Off Label', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_43.Mode', '0'), ('_43.NameLabel', 'SWITCH 0'), ('_43.OnLabel', 'ON'), ('_43.OffLabel', 'OFF'), ('_143.Mode', '0'), ('_143.NameLabel', 'SWITCH 1'), ('_143.OnLabel', 'ON'), ('_143.OffLabel', 'OFF'), ('_243.Mode', '0'), ('_243.NameLabel', 'SWITCH 2'), ('_243.OnLabel', 'ON'), ('_243.OffLabel', 'OFF'), ('_343.Mode', '0'), ('_343.NameLabel', 'SWITCH 3'), ('_343.OnLabel', 'ON'), ('_343.OffLabel', 'OFF'), ('_443.Mode', '0'), ('_443.NameLabel', 'SWITCH 4'), ('_443.OnLabel', 'ON'), ('_443.OffLabel', 'OFF');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DeviceInfoView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'DeviceInfo', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoAppVersionList', 'ComboBox', 1, 'Version', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoAppVersion', 'ReadOnlyTextBox', 2, 'Application Version', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoBuildDate', 'ReadOnlyTextBox', 3, 'Application Build', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoBootCodeVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoPartNum', 'ReadOnlyTextBox', 5, 'Part Number', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoModelNum', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoSerialNum', 'ReadOnlyTextBox', 7, 'Serial Number', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.DeviceInfoStyleNum', 'ReadOnlyTextBox', 8, 'Style Number', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.CtrlAppVersion', 'ReadOnlyTextBox', 9, 'Control Application Version', -1, 'M'),
    ('DeviceInfoView', 'DeviceInfo.HmiAppVersion', 'ReadOnlyTextBox', 10, 'HMI Application Version', -1, 'M');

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

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PviPfView', '', 1, 3, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PviPfView', 'PfControlSetup', 'GroupBox', 0, 'PF Control Setup', -1, 'M'),
    ('PviPfView', 'PfControlSetup.PfControlMode', 'ComboBox', 1, 'PF Control', -1, 'M'),
    ('PviPfView', 'PfSpSetup', 'GroupBox', 2, 'PF Setpoint Setup', -1, 'M'),
    ('PviPfView', 'PfSpSetup.PfSpSetupMinSp', 'NumericTextBox', 3, 'Setpoint Min Limit', -1, 'M'),
    ('PviPfView', 'PfSpSetup.PfSpSetupMaxSp', 'NumericTextBox', 4, 'Setpoint Max Limit', -1, 'M'),
    ('PviPfView', 'PfSp', 'GroupBox', 5, 'PF Setpoint', -1, 'M'),
    ('PviPfView', 'PfSp.PfSpTargetSp', 'NumericTextBox', 6, 'Target Setpoint', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PviPfView______:PfControlMode', 2, 'PviPf.Mode', '600701015', 'List', 'PF Control', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PviPf.Mode', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PviGridMonitorView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PviGridMonitorView', 'GridMonitor', 'GroupBox', 0, 'Grid Monitor', -1, 'M'),
    ('PviGridMonitorView', 'GridMonitor.OvervoltThresh', 'NumericTextBox', 1, 'Overvoltage Threshold', -1, 'M'),
    ('PviGridMonitorView', 'GridMonitor.UndervoltThresh', 'NumericTextBox', 2, 'Undervoltage Threshold', -1, 'M'),
    ('PviGridMonitorView', 'GridMonitor.FastOvervolt', 'NumericTextBox', 3, 'Fast Overvoltage Threshold', -1, 'M'),
    ('PviGridMonitorView', 'GridMonitor.FastUndervolt', 'NumericTextBox', 4, 'Fast Undervoltage Threshold', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PviGridMonitorV:OvervoltThresh', 2, 'PviGridMonitor.OvervoltThresh', '600702000', 'GridVoltage', 'Overvoltage Threshold', 1, 6, '', 1),
    ('PviGridMonitorV:UndervoltThresh', 2, 'PviGridMonitor.UndervoltThresh', '600702001', 'GridVoltage', 'Undervoltage Threshold', 1, 6, '', 1),
    ('PviGridMonitorV:FastOvervolt', 2, 'PviGridMonitor.FastOvervolt', '600702002', 'GridVoltage', 'Fast Overvoltage Threshold', 1, 6, '', 1),
    ('PviGridMonitorV:FastUndervolt', 2, 'PviGridMonitor.FastUndervolt', '600702003', 'GridVoltage', 'Fast Undervoltage Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PviGridMonitor.OvervoltThresh', '110'), ('PviGridMonitor.UndervoltThresh', '88'), ('PviGridMonitor.FastOvervolt', '120'), ('PviGridMonitor.FastUndervolt', '50');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PviAntiIslandView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PviAntiIslandView', 'AntiIsland', 'GroupBox', 0, 'Anti-Islanding', -1, 'M'),
    ('PviAntiIslandView', 'AntiIsland.AntiIslandMode', 'ComboBox', 1, 'Mode', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PviAntiIslandVi:AntiIslandMode', 2, 'PVISettings.AntiIslanding_enable', '600703000', 'List', 'Mode', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PVISettings.AntiIslanding_enable', '1');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SettingsGroupView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SettingsGroupView', 'SettingsGroup', 'GroupBox', 0, 'Setting Group Selection', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.Mode', 'ComboBox', 1, 'Automatic Selection', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.AlarmTimer', 'NumericTextBox', 2, 'Alarm Timer', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG1Monitor', 'ComboBox', 3, 'SG1 Monitor', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG1SwitchTime', 'NumericTextBox', 4, 'SG1 Switch Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG1SwitchThreshold', 'NumericTextBox', 5, 'SG1 Switch Threshold', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG1ReturnTime', 'NumericTextBox', 6, 'SG1 Return Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG1ReturnThreshold', 'NumericTextBox', 7, 'SG1 Return Threshold', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG2Monitor', 'ComboBox', 8, 'SG2 Monitor', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG2SwitchTime', 'NumericTextBox', 9, 'SG2 Switch Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG2SwitchThreshold', 'NumericTextBox', 10, 'SG2 Switch Threshold', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG2ReturnTime', 'NumericTextBox', 11, 'SG2 Return Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG2ReturnThreshold', 'NumericTextBox', 12, 'SG2 Return Threshold', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG3Monitor', 'ComboBox', 13, 'SG3 Monitor', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG3SwitchTime', 'NumericTextBox', 14, 'SG3 Switch Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG3SwitchThreshold', 'NumericTextBox', 15, 'SG3 Switch Threshold', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG3ReturnTime', 'NumericTextBox', 16, 'SG3 Return Time', -1, 'M'),
    ('SettingsGroupView', 'SettingsGroup.SG3ReturnThreshold', 'NumericTextBox', 17, 'SG3 Return Threshold', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SettingsGroupVi:Mode', 2, 'SettingsGroup.Mode', '330000000', 'List', 'Automatic Selection', 1, 6, 'OnOffList', 1),
    ('SettingsGroupVi:AlarmTimer', 2, 'SettingsGroup.AlarmTimer', '330000001', 'Time', 'Alarm Timer', 1, 6, '', 1),
    ('SettingsGroupVi:SG1Monitor', 2, 'SettingsGroup.SG1Monitor', '330000006', 'List', 'SG1 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG1SwitchTime', 2, 'SettingsGroup.SG1SwitchTime', '330000007', 'Time', 'SG1 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG1SwitchThreshold', 2, 'SettingsGroup.SG1SwitchThreshold', '330000008', 'Pickup', 'SG1 Switch Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG1ReturnTime', 2, 'SettingsGroup.SG1ReturnTime', '330000009', 'Time', 'SG1 Return Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG1ReturnThreshold', 2, 'SettingsGroup.SG1ReturnThreshold', '330000010', 'Pickup', 'SG1 Return Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG2Monitor', 2, 'SettingsGroup.SG2Monitor', '330000011', 'List', 'SG2 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG2SwitchTime', 2, 'SettingsGroup.SG2SwitchTime', '330000012', 'Time', 'SG2 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG2SwitchThreshold', 2, 'SettingsGroup.SG2SwitchThreshold', '330000013', 'Pickup', 'SG2 Switch Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG2ReturnTime', 2, 'SettingsGroup.SG2ReturnTime', '330000014', 'Time', 'SG2 Return Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG2ReturnThreshold', 2, 'SettingsGroup.SG2ReturnThreshold', '330000015', 'Pickup', 'SG2 Return Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG3Monitor', 2, 'SettingsGroup.SG3Monitor', '330000016', 'List', 'SG3 Monitor', 1, 6, 'SGMonitorList', 1),
    ('SettingsGroupVi:SG3SwitchTime', 2, 'SettingsGroup.SG3SwitchTime', '330000017', 'Time', 'SG3 Switch Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG3SwitchThreshold', 2, 'SettingsGroup.SG3SwitchThreshold', '330000018', 'Pickup', 'SG3 Switch Threshold', 1, 6, '', 1),
    ('SettingsGroupVi:SG3ReturnTime', 2, 'SettingsGroup.SG3ReturnTime', '330000019', 'Time', 'SG3 Return Time', 1, 6, '', 1),
    ('SettingsGroupVi:SG3ReturnThreshold', 2, 'SettingsGroup.SG3ReturnThreshold', '330000020', 'Pickup', 'SG3 Return Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SettingsGroup.Mode', '0'), ('SettingsGroup.AlarmTimer', '0'), ('SettingsGroup.SG1Monitor', '0'), ('SettingsGroup.SG1SwitchTime', '0'), ('SettingsGroup.SG1SwitchThreshold', '0'), ('SettingsGroup.SG1ReturnTime', '0'), ('SettingsGroup.SG1ReturnThreshold', '0'), ('SettingsGroup.SG2Monitor', '0'), ('SettingsGroup.SG2SwitchTime', '0'), ('SettingsGroup.SG2SwitchThreshold', '0'), ('SettingsGroup.SG2ReturnTime', '0'), ('SettingsGroup.SG2ReturnThreshold', '0'), ('SettingsGroup.SG3Monitor', '0'), ('SettingsGroup.SG3SwitchTime', '0'), ('SettingsGroup.SG3SwitchThreshold', '0'), ('SettingsGroup.SG3ReturnTime', '0'), ('SettingsGroup.SG3ReturnThreshold', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfoView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDeviceInfoView', 'MeterDeviceInfoView', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.StyleNumber', 'MeterValue', 1, 'Style Number', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.DeviceID', 'DataLabel', 2, 'Device ID', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.StationID', 'DataLabel', 3, 'Station ID', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.UserID', 'DataLabel', 4, 'User ID', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.AppVersion', 'MeterValue', 5, 'Application Version', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.BootCodeVersion', 'MeterValue', 6, 'Boot Code Version', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.ControlAppVersion', 'MeterValue', 7, 'Control Application Version', -1, 'M'),
    ('MeterDeviceInfoView', 'MeterDeviceInfoView.HMIAppVersion', 'MeterValue', 8, 'HMI Application Version', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDeviceInfo:StyleNumber', 2, 'MeterDeviceInfoView.StyleNumber', '700000001', 'MeterText', 'Style Number', 1, 0, '', 0),
    ('MeterDeviceInfo:DeviceID', 2, 'MeterDeviceInfoView.DeviceID', '700000002', 'MeterText', 'Device ID', 1, 0, '', 0),
    ('MeterDeviceInfo:StationID', 2, 'MeterDeviceInfoView.StationID', '700000003', 'MeterText', 'Station ID', 1, 0, '', 0),
    ('MeterDeviceInfo:UserID', 2, 'MeterDeviceInfoView.UserID', '700000004', 'MeterText', 'User ID', 1, 0, '', 0),
    ('MeterDeviceInfo:AppVersion', 2, 'MeterDeviceInfoView.AppVersion', '700000005', 'MeterText', 'Application Version', 1, 0, '', 0),
    ('MeterDeviceInfo:BootCodeVersion', 2, 'MeterDeviceInfoView.BootCodeVersion', '700000006', 'MeterText', 'Boot Code Version', 1, 0, '', 0),
    ('MeterDeviceInfo:ControlAppVersion', 2, 'MeterDeviceInfoView.ControlAppVersion', '700000007', 'MeterText', 'Control Application Version', 1, 0, '', 0),
    ('MeterDeviceInfo:HMIAppVersion', 2, 'MeterDeviceInfoView.HMIAppVersion', '700000008', 'MeterText', 'HMI Application Version', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '1'), ('MeterDeviceInfoView.StyleNumber', '0'), ('MeterDeviceInfoView.DeviceID', '0'), ('MeterDeviceInfoView.StationID', '0'), ('MeterDeviceInfoView.UserID', '0'), ('MeterDeviceInfoView.AppVersion', '0'), ('MeterDeviceInfoView.BootCodeVersion', '0'), ('MeterDeviceInfoView.ControlAppVersion', '0'), ('MeterDeviceInfoView.HMIAppVersion', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDemandCurrentView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDemandCurrentView', 'MeterDemandCurrentView', 'GroupBox', 0, 'Demand Current', -1, 'M'),
    ('MeterDemandCurrentView', 'MeterDemandCurrentView.Present', 'MeterValue', 1, 'Present (A)', -1, 'M'),
    ('MeterDemandCurrentView', 'MeterDemandCurrentView.Peak', 'MeterValue', 2, 'Peak (A)', -1, 'M'),
    ('MeterDemandCurrentView', 'MeterDemandCurrentView.EditButton', 'Button', 3, 'Edit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDemandCurr:Present', 2, 'MeterDemandCurrentView.Present', '700100001', 'MeterText', 'Present (A)', 1, 0, '', 0),
    ('MeterDemandCurr:Peak', 2, 'MeterDemandCurrentView.Peak', '700100002', 'MeterText', 'Peak (A)', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterDemandCurrentView.Present', '0'), ('MeterDemandCurrentView.Peak', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDemandWattView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDemandWattView', 'MeterDemandWattView', 'GroupBox', 0, 'Demand Real Power', -1, 'M'),
    ('MeterDemandWattView', 'MeterDemandWattView.Present', 'MeterValue', 1, 'Present (W)', -1, 'M'),
    ('MeterDemandWattView', 'MeterDemandWattView.Peak', 'MeterValue', 2, 'Peak (W)', -1, 'M'),
    ('MeterDemandWattView', 'MeterDemandWattView.EditButton', 'Button', 3, 'Edit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDemandWatt:Present', 2, 'MeterDemandWattView.Present', '700101001', 'MeterText', 'Present (W)', 1, 0, '', 0),
    ('MeterDemandWatt:Peak', 2, 'MeterDemandWattView.Peak', '700101002', 'MeterText', 'Peak (W)', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterDemandWattView.Present', '0'), ('MeterDemandWattView.Peak', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDemandVarView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDemandVarView', 'MeterDemandVarView', 'GroupBox', 0, 'Demand Reactive Power', -1, 'M'),
    ('MeterDemandVarView', 'MeterDemandVarView.Present', 'MeterValue', 1, 'Present (var)', -1, 'M'),
    ('MeterDemandVarView', 'MeterDemandVarView.Peak', 'MeterValue', 2, 'Peak (var)', -1, 'M'),
    ('MeterDemandVarView', 'MeterDemandVarView.EditButton', 'Button', 3, 'Edit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDemandVarV:Present', 2, 'MeterDemandVarView.Present', '700102001', 'MeterText', 'Present (var)', 1, 0, '', 0),
    ('MeterDemandVarV:Peak', 2, 'MeterDemandVarView.Peak', '700102002', 'MeterText', 'Peak (var)', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterDemandVarView.Present', '0'), ('MeterDemandVarView.Peak', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDemandVAView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDemandVAView', 'MeterDemandVAView', 'GroupBox', 0, 'Demand Apparent Power', -1, 'M'),
    ('MeterDemandVAView', 'MeterDemandVAView.Present', 'MeterValue', 1, 'Present (VA)', -1, 'M'),
    ('MeterDemandVAView', 'MeterDemandVAView.Peak', 'MeterValue', 2, 'Peak (VA)', -1, 'M'),
    ('MeterDemandVAView', 'MeterDemandVAView.EditButton', 'Button', 3, 'Edit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDemandVAVi:Present', 2, 'MeterDemandVAView.Present', '700103001', 'MeterText', 'Present (VA)', 1, 0, '', 0),
    ('MeterDemandVAVi:Peak', 2, 'MeterDemandVAView.Peak', '700103002', 'MeterText', 'Peak (VA)', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterDemandVAView.Present', '0'), ('MeterDemandVAView.Peak', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterEnergyView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterEnergyView', 'MeterEnergyView', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergyView', 'MeterEnergyView.WattHours', 'MeterValue', 1, 'kWh', -1, 'M'),
    ('MeterEnergyView', 'MeterEnergyView.VarHours', 'MeterValue', 2, 'kvarh', -1, 'M'),
    ('MeterEnergyView', 'MeterEnergyView.VAHours', 'MeterValue', 3, 'kVAh', -1, 'M'),
    ('MeterEnergyView', 'MeterEnergyView.EditButton', 'Button', 4, 'Edit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterEnergyView:WattHours', 2, 'MeterEnergyView.WattHours', '700200001', 'MeterText', 'kWh', 1, 0, '', 0),
    ('MeterEnergyView:VarHours', 2, 'MeterEnergyView.VarHours', '700200002', 'MeterText', 'kvarh', 1, 0, '', 0),
    ('MeterEnergyView:VAHours', 2, 'MeterEnergyView.VAHours', '700200003', 'MeterText', 'kVAh', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterEnergyView.WattHours', '0'), ('MeterEnergyView.VarHours', '0'), ('MeterEnergyView.VAHours', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterPQDipSwellView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterPQDipSwellView', 'MeterPQDipSwellView', 'GroupBox', 0, 'Power Quality', -1, 'M'),
    ('MeterPQDipSwellView', 'MeterPQDipSwellView.DipCount', 'MeterValue', 1, 'Dip Count', -1, 'M'),
    ('MeterPQDipSwellView', 'MeterPQDipSwellView.SwellCount', 'MeterValue', 2, 'Swell Count', -1, 'M'),
    ('MeterPQDipSwellView', 'MeterPQDipSwellView.DipStatus', 'LED', 3, 'Dip', -1, 'M'),
    ('MeterPQDipSwellView', 'MeterPQDipSwellView.SwellStatus', 'LED', 4, 'Swell', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterPQDipSwell:DipCount', 2, 'MeterPQDipSwellView.DipCount', '700300001', 'MeterText', 'Dip Count', 1, 0, '', 0),
    ('MeterPQDipSwell:SwellCount', 2, 'MeterPQDipSwellView.SwellCount', '700300002', 'MeterText', 'Swell Count', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterPQDipSwellView.DipCount', '0'), ('MeterPQDipSwellView.SwellCount', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRecloserView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterRecloserView', 'MeterRecloserView', 'GroupBox', 0, 'Recloser', -1, 'M'),
    ('MeterRecloserView', 'MeterRecloserView.ShotCount', 'MeterValue', 1, 'Shot Count', -1, 'M'),
    ('MeterRecloserView', 'MeterRecloserView.State', 'MeterValue', 2, 'State', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRecloserVi:ShotCount', 2, 'MeterRecloserView.ShotCount', '700400001', 'MeterText', 'Shot Count', 1, 0, '', 0),
    ('MeterRecloserVi:State', 2, 'MeterRecloserView.State', '700400002', 'MeterText', 'State', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterRecloserView.ShotCount', '0'), ('MeterRecloserView.State', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterSyncView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSyncView', 'MeterSyncView', 'GroupBox', 0, 'Sync', -1, 'M'),
    ('MeterSyncView', 'MeterSyncView.SlipFreq', 'MeterValue', 1, 'Slip Frequency', -1, 'M'),
    ('MeterSyncView', 'MeterSyncView.PhaseAngle', 'MeterValue', 2, 'Phase Angle', -1, 'M'),
    ('MeterSyncView', 'MeterSyncView.VoltageDiff', 'MeterValue', 3, 'Voltage Difference', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterSyncView__:SlipFreq', 2, 'MeterSyncView.SlipFreq', '700500001', 'MeterText', 'Slip Frequency', 1, 0, '', 0),
    ('MeterSyncView__:PhaseAngle', 2, 'MeterSyncView.PhaseAngle', '700500002', 'MeterText', 'Phase Angle', 1, 0, '', 0),
    ('MeterSyncView__:VoltageDiff', 2, 'MeterSyncView.VoltageDiff', '700500003', 'MeterText', 'Voltage Difference', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterSyncView.SlipFreq', '0'), ('MeterSyncView.PhaseAngle', '0'), ('MeterSyncView.VoltageDiff', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterPviOperationView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterPviOperationView', 'MeterPviOperationView', 'GroupBox', 0, 'Inverter Operation', -1, 'M'),
    ('MeterPviOperationView', 'MeterPviOperationView.ActivePower', 'MeterValue', 1, 'Active Power', -1, 'M'),
    ('MeterPviOperationView', 'MeterPviOperationView.ReactivePower', 'MeterValue', 2, 'Reactive Power', -1, 'M'),
    ('MeterPviOperationView', 'MeterPviOperationView.PowerFactor', 'MeterValue', 3, 'Power Factor', -1, 'M'),
    ('MeterPviOperationView', 'MeterPviOperationView.PfMode', 'LED', 4, 'PF Mode', -1, 'M'),
    ('MeterPviOperationView', 'MeterPviOperationView.AutoTestMode', 'LED', 5, 'Auto Test Mode', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterPviOperati:ActivePower', 2, 'MeterPviOperationView.ActivePower', '700600001', 'MeterValue', 'Active Power', 1, 0, '', 0),
    ('MeterPviOperati:ReactivePower', 2, 'MeterPviOperationView.ReactivePower', '700600002', 'MeterValue', 'Reactive Power', 1, 0, '', 0),
    ('MeterPviOperati:PowerFactor', 2, 'MeterPviOperationView.PowerFactor', '700600003', 'MeterValue', 'Power Factor', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterPviOperationView.ActivePower', '0'), ('MeterPviOperationView.ReactivePower', '0'), ('MeterPviOperationView.PowerFactor', '0');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterBreakerStatusView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterBreakerStatusView', 'MeterBreakerStatusView', 'GroupBox', 0, 'Breaker Status', -1, 'M'),
    ('MeterBreakerStatusView', 'MeterBreakerStatusView.BreakerState', 'MeterValue', 1, 'Breaker', -1, 'M'),
    ('MeterBreakerStatusView', 'MeterBreakerStatusView.OperationCount', 'MeterValue', 2, 'Operations', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterBreakerSta:BreakerState', 2, 'MeterBreakerStatusView.BreakerState', '700700001', 'MeterText', 'Breaker', 1, 0, '', 0),
    ('MeterBreakerSta:OperationCount', 2, 'MeterBreakerStatusView.OperationCount', '700700002', 'MeterText', 'Operations', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterBreakerStatusView.BreakerState', '0'), ('MeterBreakerStatusView.OperationCount', '0');

-- Output Override (OutputOverrideController): per output an override enable and an action (its list and its button
-- send the same key).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OutputOverrideM:Output1Control', 2, 'OutputOverride.Output1Control', '700800001', 'List', 'Output 1 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output1ActionList', 2, 'OutputOverride.Output1Action', '700800011', 'List', 'Output 1 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output1ActionButton', 2, 'OutputOverride.Output1Action', '700800011', 'List', 'Output 1 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output2Control', 2, 'OutputOverride.Output2Control', '700800002', 'List', 'Output 2 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output2ActionList', 2, 'OutputOverride.Output2Action', '700800012', 'List', 'Output 2 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output2ActionButton', 2, 'OutputOverride.Output2Action', '700800012', 'List', 'Output 2 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output3Control', 2, 'OutputOverride.Output3Control', '700800003', 'List', 'Output 3 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output3ActionList', 2, 'OutputOverride.Output3Action', '700800013', 'List', 'Output 3 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output3ActionButton', 2, 'OutputOverride.Output3Action', '700800013', 'List', 'Output 3 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output4Control', 2, 'OutputOverride.Output4Control', '700800004', 'List', 'Output 4 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output4ActionList', 2, 'OutputOverride.Output4Action', '700800014', 'List', 'Output 4 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output4ActionButton', 2, 'OutputOverride.Output4Action', '700800014', 'List', 'Output 4 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output5Control', 2, 'OutputOverride.Output5Control', '700800005', 'List', 'Output 5 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output5ActionList', 2, 'OutputOverride.Output5Action', '700800015', 'List', 'Output 5 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output5ActionButton', 2, 'OutputOverride.Output5Action', '700800015', 'List', 'Output 5 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output6Control', 2, 'OutputOverride.Output6Control', '700800006', 'List', 'Output 6 Override', 1, 7, '', 0),
    ('OutputOverrideM:Output6ActionList', 2, 'OutputOverride.Output6Action', '700800016', 'List', 'Output 6 Action', 1, 7, 'OutputActionList', 0),
    ('OutputOverrideM:Output6ActionButton', 2, 'OutputOverride.Output6Action', '700800016', 'List', 'Output 6 Action', 1, 7, 'OutputActionList', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('OutputOverride.Output1Control', '0'), ('OutputOverride.Output1Action', '0'),
    ('OutputOverride.Output2Control', '0'), ('OutputOverride.Output2Action', '0'),
    ('OutputOverride.Output3Control', '0'), ('OutputOverride.Output3Action', '0'),
    ('OutputOverride.Output4Control', '0'), ('OutputOverride.Output4Action', '0'),
    ('OutputOverride.Output5Control', '0'), ('OutputOverride.Output5Action', '0'),
    ('OutputOverride.Output6Control', '0'), ('OutputOverride.Output6Action', '0');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('OutputActionList', 0, '0', 'Open'), ('OutputActionList', 1, '1', 'Close'), ('OutputActionList', 2, '2', 'Pulse');
-- Its lights and buttons follow the device's binary points, read live as one bit field (AllBitsBitmap, hex, bit n =
-- binary point n; BaseController.GetBpiValue).
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Bitmap', 'Bitmap', 'ByteArray', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('AllBitsBitmap', 5, 'AllBitsBitmap', '700900001', 'Bitmap', 'All Binary Points', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('AllBitsBitmap', '0000000000000000000000000000000000000000000000000000000000000000', 1, '0+');
-- The outputs' user labels shown beside them (Domain.OutputLabels, AppCommonKeys.OutputLabels: OUTA first).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OutputLabels.OutA', 2, 'OutputLabels.OutA', '600390026', 'Text', 'OUTA Label', 1, 7, '', 1),
    ('OutputLabels.Out1', 2, 'OutputLabels.Out1', '600390021', 'Text', 'OUT1 Label', 1, 7, '', 1),
    ('OutputLabels.Out2', 2, 'OutputLabels.Out2', '600390022', 'Text', 'OUT2 Label', 1, 7, '', 1),
    ('OutputLabels.Out3', 2, 'OutputLabels.Out3', '600390023', 'Text', 'OUT3 Label', 1, 7, '', 1),
    ('OutputLabels.Out4', 2, 'OutputLabels.Out4', '600390024', 'Text', 'OUT4 Label', 1, 7, '', 1),
    ('OutputLabels.Out5', 2, 'OutputLabels.Out5', '600390025', 'Text', 'OUT5 Label', 1, 7, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('OutputLabels.OutA', 'OUTA'), ('OutputLabels.Out1', 'OUT1'), ('OutputLabels.Out2', 'OUT2'), ('OutputLabels.Out3', 'OUT3'), ('OutputLabels.Out4', 'OUT4'), ('OutputLabels.Out5', 'OUT5');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('OutputLabels.OutA', 'OUTA'), ('OutputLabels.Out1', 'OUT1'), ('OutputLabels.Out2', 'OUT2'), ('OutputLabels.Out3', 'OUT3'), ('OutputLabels.Out4', 'OUT4'), ('OutputLabels.Out5', 'OUT5');

-- Setting Group Control (SettingGroupControlController): the active group, and buttons that force the relay into a
-- group (or back to logic selection); enabled only while connected and SettingsGroup.Mode (read live) is not 0.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SettingGroupControlView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SettingGroupControlView', 'SettingGroupControl', 'GroupBox', 0, 'Setting Group Control', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.ActiveSettingsGroup', 'MeterValue', 1, 'Active Setting Group', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.LogicButton', 'Button', 2, 'Logic', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG0Button', 'Button', 3, 'SG0', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG1Button', 'Button', 4, 'SG1', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG2Button', 'Button', 5, 'SG2', -1, 'M'),
    ('SettingGroupControlView', 'SettingGroupControl.SG3Button', 'Button', 6, 'SG3', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('SettingGroupCon:ActiveSettingsGroup', 2, 'SettingGroupControl.ActiveSettingsGroup', '700900010', 'MeterText', 'Active Setting Group', 1, 0, '', '', 0),
    ('SettingGroupCon:LogicButton', 2, 'SettingGroupControl.Force', '700900011', 'List', 'Force Logic', 1, 7, 'ForceGroupList', '0', 0),
    ('SettingGroupCon:SG0Button', 2, 'SettingGroupControl.Force', '700900011', 'List', 'Force SG0', 1, 7, 'ForceGroupList', '1', 0),
    ('SettingGroupCon:SG1Button', 2, 'SettingGroupControl.Force', '700900011', 'List', 'Force SG1', 1, 7, 'ForceGroupList', '2', 0),
    ('SettingGroupCon:SG2Button', 2, 'SettingGroupControl.Force', '700900011', 'List', 'Force SG2', 1, 7, 'ForceGroupList', '3', 0),
    ('SettingGroupCon:SG3Button', 2, 'SettingGroupControl.Force', '700900011', 'List', 'Force SG3', 1, 7, 'ForceGroupList', '4', 0);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('ForceGroupList', 0, '0', 'Logic'), ('ForceGroupList', 1, '1', 'SG0'), ('ForceGroupList', 2, '2', 'SG1'), ('ForceGroupList', 3, '3', 'SG2'), ('ForceGroupList', 4, '4', 'SG3');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('SettingGroupControl.ActiveSettingsGroup', '0', 0, ''), ('SettingGroupControl.Force', '0', 0, ''), ('SettingsGroup.Mode', '0', 1, '0+');

INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TimeDial', 'TimeDial', 'Single', '0', '9.9', '0.1', 'NoUnit', 'NoUnit'),
    ('VoltsPerHertz', 'VoltsPerHertz', 'Single', '0', '6', '0.01', 'V/Hz', 'V/Hz'),
    ('Frequency', 'Frequency', 'Single', '45', '65', '0.01', 'Hz', 'Hz'),
    ('GridVoltage', 'GridVoltage', 'Single', '0', '150', '0.1', '%', '%');
INSERT INTO Strings (Name, English) VALUES ('%', '%'), ('V/Hz', 'V/Hz');
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('%', '%', '%'), ('V/Hz', 'V/Hz', 'V/Hz');

-- Display of the numeric settings: up to 7 significant digits (FormatUtils "R7"), one display range a unit
-- (Group = the unit's name).
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit)
    SELECT Name, Name, '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', Name FROM Units;

INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('DirectionList', 0, '0', 'Forward'), ('DirectionList', 1, '1', 'Reverse'),
    ('OverUnderList', 0, '0', 'Over'), ('OverUnderList', 1, '1', 'Under'),
    ('SourceList', 0, '0', 'Phase'), ('SourceList', 1, '1', 'IG1'), ('SourceList', 2, '2', 'IG2'),
    ('VSourceList', 0, '0', 'Phase VT'), ('VSourceList', 1, '1', 'Aux VT'),
    ('CurveList', 0, '0', 'S1 Short Inverse'), ('CurveList', 1, '1', 'I1 Inverse'), ('CurveList', 2, '2', 'V1 Very Inverse'),
    ('CurveList', 3, '3', 'E1 Extremely Inverse'), ('CurveList', 4, '4', 'P Programmable'),
    ('_81ModeList', 0, '0', 'Disabled'), ('_81ModeList', 1, '1', 'Over'), ('_81ModeList', 2, '2', 'Under'), ('_81ModeList', 3, '3', 'ROC'),
    ('SGMonitorList', 0, '0', 'Manual'), ('SGMonitorList', 1, '1', 'Phase Current'), ('SGMonitorList', 2, '2', 'Ground Current'),
    ('SGMonitorList', 3, '3', 'Negative Sequence Current'), ('SGMonitorList', 4, '4', 'Voltage'), ('SGMonitorList', 5, '5', 'Cold Load Pickup'),
    ('SwitchModeList', 0, '0', 'Disabled'), ('SwitchModeList', 1, '1', 'Switch'), ('SwitchModeList', 2, '2', 'Pulse'),
    ('TimerModeList', 0, '0', 'Disabled'), ('TimerModeList', 1, '1', 'Pickup/Dropout'), ('TimerModeList', 2, '2', 'One Shot Nonretriggerable'),
    ('TimerModeList', 3, '3', 'One Shot Retriggerable'), ('TimerModeList', 4, '4', 'Oscillator'), ('TimerModeList', 5, '5', 'Integrating'),
    ('TimerModeList', 6, '6', 'Latched'),
    ('ThresholdDisplayModeList', 0, '0', 'Secondary'), ('ThresholdDisplayModeList', 1, '1', 'Primary');

-- Primary/secondary display of thresholds (the protection controllers' UseSpecialDisplayUnit), a program setting.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ThresholdDisplayMode', 1, 'ThresholdDisplayMode', '', 'List', 'Threshold Display', 1, 1, 'ThresholdDisplayModeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ThresholdDisplayMode', '0');

-- Real-time settings the metering screens read (IMeter names) and the live versions of the device info.
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('DeviceName', 'PCS-250'), ('UserProgrammableLabels.StationNameLabel', 'STATION'),
    ('UserProgrammableLabels.UserID', 'USER'), ('StyleNumber.StyleNumber', 'PCS-250-U1511AN1E00');

-- The timing curve of the 27/59 screens (BaslerIXSATROScreenLibrary _27Controller, _27XController: TimingMode, TMS, ZedGraph; the side
-- descriptions also name InhibitLevel), and the 27R threshold BaslerIXSATROPCS250 _51Controller shows in primary volts.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TMS', 'TMS', 'Single', '0', '9.9', '0.01', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('TimingModeList', 0, '0', 'Definite'), ('TimingModeList', 1, '1', 'Inverse');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT v.ViewName, substr(v.ViewName, 2) || '.' || c.Name, c.Type, c.Tab, c.Text, -1, 'M', '' FROM
    (SELECT '_27View' AS ViewName UNION ALL SELECT '_27XView' UNION ALL SELECT '_59View' UNION ALL SELECT '_59XView') v,
    (SELECT 'TimingMode' AS Name, 'ComboBox' AS Type, 5 AS Tab, 'Timing Mode' AS Text
     UNION ALL SELECT 'TMS', 'NumericTextBox', 6, 'Time Multiplier') c;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_59View', '59View.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M', ''),
    ('_59XView', '59XView.InhibitLevel', 'NumericTextBox', 4, 'Inhibit Level', -1, 'M', ''),
    ('_27View', 'ZedGraph', 'ZedGraph', 7, '', -1, 'M', 'Width=420, Height=320'),
    ('_27XView', 'ZedGraph', 'ZedGraph', 7, '', -1, 'M', 'Width=420, Height=320'),
    ('_59View', 'ZedGraph', 'ZedGraph', 7, '', -1, 'M', 'Width=420, Height=320'),
    ('_59XView', 'ZedGraph', 'ZedGraph', 7, '', -1, 'M', 'Width=420, Height=320'),
    ('_51View', '_27RGroup_27RThreshold', 'NumericTextBox', 6, '27R Threshold', -1, 'M', '');
-- Their settings, keyed beside each element's Mode key (xx00 -> xx04 inhibit, xx06 timing mode, xx07 TMS, xx08 27R).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT replace(ObjectID, ':Mode', ':' || c.Name), 3, replace(SettingName, '.Mode.Group#', '.' || c.Name || '.Group#'),
           rtrim(replace(SettingKey || ',', '00,', c.KeyEnd || ','), ','), c.Attr, c.Text, 1, 6, c.List, 1
    FROM ObjectDefinitions o,
    (SELECT 'TimingMode' AS Name, '06' AS KeyEnd, 'List' AS Attr, 'Timing Mode' AS Text, 'TimingModeList' AS List, '*' AS Views
     UNION ALL SELECT 'TMS', '07', 'TMS', 'Time Multiplier', '', '*'
     UNION ALL SELECT 'InhibitLevel', '04', 'Voltage', 'Inhibit Level', '', '_59View_*'
     UNION ALL SELECT 'InhibitLevel', '04', 'Voltage', 'Inhibit Level', '', '_59XView_*'
     UNION ALL SELECT '_27RGroup_27RThreshold', '08', 'Voltage', '27R Threshold', '', '_51View_*') c
    WHERE (o.ObjectID GLOB '_[25][79]View_*:Mode' OR o.ObjectID GLOB '_[25][79]XView_*:Mode') AND c.Views = '*'
       OR o.ObjectID GLOB '_51View_*:Mode' AND c.Views = '_51View_*' OR o.ObjectID GLOB '_59View_*:Mode' AND c.Views = '_59View_*'
       OR o.ObjectID GLOB '_59XView_*:Mode' AND c.Views = '_59XView_*';
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT replace(d.SettingName, '.Mode', '.' || c.Name), c.Data FROM DefaultSettings d,
    (SELECT 'TimingMode' AS Name, '0' AS Data, '*' AS Names UNION ALL SELECT 'TMS', '1', '*'
     UNION ALL SELECT 'InhibitLevel', '40', '_59P*' UNION ALL SELECT 'InhibitLevel', '40', '_59XX*' UNION ALL SELECT '_27RGroup_27RThreshold', '60', '_51*') c
    WHERE (d.SettingName GLOB '_27P[0-9].Mode.Group[0-9]' OR d.SettingName GLOB '_27XX[0-9].Mode.Group[0-9]' OR d.SettingName GLOB '_59P[0-9].Mode.Group[0-9]'
           OR d.SettingName GLOB '_59XX[0-9].Mode.Group[0-9]') AND c.Names = '*'
       OR d.SettingName GLOB '_59P[0-9].Mode.Group[0-9]' AND c.Names = '_59P*'
       OR d.SettingName GLOB '_59XX[0-9].Mode.Group[0-9]' AND c.Names = '_59XX*'
       OR d.SettingName GLOB '_51[0-9].Mode.Group[0-9]' AND c.Names = '_51*';

-- BaslerIXSATRODataLibrary BinaryPointCollection: the binary points the plug-in names (AppCommonBinaryPoints), numbered in name order.
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1, 'LOCAL_CONTACTS_CONTACTOUTPUT1REMOTECONTROL', 'Local Contacts Contactoutput1Remotecontrol', 'LOCAL'),
    (2, 'LOCAL_CONTACTS_CONTACTOUTPUT2REMOTECONTROL', 'Local Contacts Contactoutput2Remotecontrol', 'LOCAL'),
    (3, 'LOCAL_CONTACTS_CONTACTOUTPUT3REMOTECONTROL', 'Local Contacts Contactoutput3Remotecontrol', 'LOCAL'),
    (4, 'LOCAL_CONTACTS_CONTACTOUTPUT4REMOTECONTROL', 'Local Contacts Contactoutput4Remotecontrol', 'LOCAL'),
    (5, 'LOCAL_CONTACTS_CONTACTOUTPUT5REMOTECONTROL', 'Local Contacts Contactoutput5Remotecontrol', 'LOCAL'),
    (6, 'LOCAL_CONTACTS_CONTACTOUTPUTAREMOTECONTROL', 'Local Contacts Contactoutputaremotecontrol', 'LOCAL'),
    (7, 'LOCAL_CONTACTS_IN1', 'Local Contacts In1', 'LOCAL'),
    (8, 'LOCAL_CONTACTS_IN2', 'Local Contacts In2', 'LOCAL'),
    (9, 'LOCAL_CONTACTS_IN3', 'Local Contacts In3', 'LOCAL'),
    (10, 'LOCAL_CONTACTS_IN4', 'Local Contacts In4', 'LOCAL'),
    (11, 'LOCAL_CONTACTS_OUT1', 'Local Contacts Out1', 'LOCAL'),
    (12, 'LOCAL_CONTACTS_OUT2', 'Local Contacts Out2', 'LOCAL'),
    (13, 'LOCAL_CONTACTS_OUT3', 'Local Contacts Out3', 'LOCAL'),
    (14, 'LOCAL_CONTACTS_OUT4', 'Local Contacts Out4', 'LOCAL'),
    (15, 'LOCAL_CONTACTS_OUT5', 'Local Contacts Out5', 'LOCAL'),
    (16, 'LOCAL_CONTACTS_OUTA', 'Local Contacts Outa', 'LOCAL'),
    (17, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT1', 'Local Contacts Overridecontrolcontactoutput1', 'LOCAL'),
    (18, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT2', 'Local Contacts Overridecontrolcontactoutput2', 'LOCAL'),
    (19, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT3', 'Local Contacts Overridecontrolcontactoutput3', 'LOCAL'),
    (20, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT4', 'Local Contacts Overridecontrolcontactoutput4', 'LOCAL'),
    (21, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT5', 'Local Contacts Overridecontrolcontactoutput5', 'LOCAL'),
    (22, 'LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUTA', 'Local Contacts Overridecontrolcontactoutputa', 'LOCAL'),
    (23, '_101_1_101CSC', '101 1 101Csc', '101'),
    (24, '_101_1_101TSC', '101 1 101Tsc', '101'),
    (25, '_101_1_TAGB_STATUS', '101 1 Tagb Status', '101'),
    (26, '_101_1_TAGI_STATUS', '101 1 Tagi Status', '101'),
    (27, '_43_1_TAGB_STATUS', '43 1 Tagb Status', '43'),
    (28, '_43_1_TAGI_STATUS', '43 1 Tagi Status', '43'),
    (29, '_43_2_TAGB_STATUS', '43 2 Tagb Status', '43'),
    (30, '_43_2_TAGI_STATUS', '43 2 Tagi Status', '43'),
    (31, '_43_3_TAGB_STATUS', '43 3 Tagb Status', '43'),
    (32, '_43_3_TAGI_STATUS', '43 3 Tagi Status', '43'),
    (33, '_43_4_TAGB_STATUS', '43 4 Tagb Status', '43'),
    (34, '_43_4_TAGI_STATUS', '43 4 Tagi Status', '43'),
    (35, '_43_5_TAGB_STATUS', '43 5 Tagb Status', '43'),
    (36, '_43_5_TAGI_STATUS', '43 5 Tagi Status', '43');

-- What a download reads besides the settings (AppRules.PreAccessSettingsRules): the alarm and target grids
-- (Domain.InitializeAlarmRules / InitializeTargetRules: one row a binary point, its states queued through the
-- grid keys), the 51 table curves (AppRules: _51CurveRules keys 810000-810005) and the program's custom data
-- file (BaslerIXSATROMainLibrary CustomDataRules, file key 10: deflated "DEFAULT" = never written); the logic files a device holds before
-- any logic is sent (no PLC code; picture "DEFAULT" = the DefaultLogicData one).
INSERT INTO AlarmSettings (NodeAddress, Name, BinaryPoint) SELECT '1', Name, BPI FROM AllBinaryPoints WHERE Name = 'LOCAL_CONTACTS_IN1';
INSERT INTO TargetSettings (NodeAddress, Name, BinaryPoint) SELECT '1', Name, BPI FROM AllBinaryPoints WHERE Name = 'LOCAL_CONTACTS_IN1';
-- Their screens (BaslerIXSATROScreenLibrary GridSettingsView with TargetSettingsController / AlarmListSettingsController): a row a binary
-- point, each cell a state of the column's state key list (OnOffList).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.10', 'Target Settings', 'GridSettingsView', '', 'TargetSettingsController', 0),
    ('1.11', 'Alarm Settings', 'GridSettingsView', '', 'AlarmListSettingsController', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BPI', 'BPI', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit'),
    ('CurvePoint', 'CurvePoint', 'Single', '0', '1000', '0.001', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MinorAlarm.Bpi', 0, 'MinorAlarm.Bpi', '600300002', 'BPI', 'Minor Alarm BPI', 1, 6, '', 0),
    ('MinorAlarm.State', 0, 'MinorAlarm.State', '600300000', 'List', 'Minor Alarm State', 1, 6, 'OnOffList', 0),
    ('MinorAlarm.QueueBpi', 0, 'MinorAlarm.QueueBpi', '600300005', 'BPI', 'Minor Alarm Queue BPI', 1, 6, '', 0),
    ('MinorAlarm.QueueState', 0, 'MinorAlarm.QueueState', '600300006', 'List', 'Minor Alarm Queue State', 1, 6, '', 0),
    ('MajorAlarm.Bpi', 0, 'MajorAlarm.Bpi', '600290002', 'BPI', 'Major Alarm BPI', 1, 6, '', 0),
    ('MajorAlarm.State', 0, 'MajorAlarm.State', '600290000', 'List', 'Major Alarm State', 1, 6, 'OnOffList', 0),
    ('MajorAlarm.QueueBpi', 0, 'MajorAlarm.QueueBpi', '600290005', 'BPI', 'Major Alarm Queue BPI', 1, 6, '', 0),
    ('MajorAlarm.QueueState', 0, 'MajorAlarm.QueueState', '600290006', 'List', 'Major Alarm Queue State', 1, 6, '', 0),
    ('Target.Bpi', 0, 'Target.Bpi', '600310002', 'BPI', 'Target BPI', 1, 6, '', 0),
    ('Target.State', 0, 'Target.State', '600310000', 'List', 'Target State', 1, 6, 'OnOffList', 0),
    ('Target.QueueBpi', 0, 'Target.QueueBpi', '600310005', 'BPI', 'Target Queue BPI', 1, 6, '', 0),
    ('Target.QueueState', 0, 'Target.QueueState', '600310006', 'List', 'Target Queue State', 1, 6, '', 0),
    ('DynamicAlarms.LOCAL_CONTACTS_IN1', 1, 'DynamicAlarms.LOCAL_CONTACTS_IN1', '', 'Text', 'Alarm LOCAL_CONTACTS_IN1', 1, 6, '', 0),
    ('DynamicTargets.LOCAL_CONTACTS_IN1', 1, 'DynamicTargets.LOCAL_CONTACTS_IN1', '', 'Text', 'Target LOCAL_CONTACTS_IN1', 1, 6, '', 0),
    ('TableCurve.InputCurve', 0, 'TableCurve.InputCurve', '810004', 'List', 'Table Curve In', 1, 6, '', 0),
    ('TableCurve.OutputCurve', 0, 'TableCurve.OutputCurve', '810005', 'List', 'Table Curve Out', 1, 6, '', 0),
    ('TableCurve.TripMop', 0, 'TableCurve.TripMop', '810000', 'CurvePoint', 'Trip Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.TripTime', 0, 'TableCurve.TripTime', '810001', 'CurvePoint', 'Trip Time', 1, 6, '', 0),
    ('TableCurve.ResetMop', 0, 'TableCurve.ResetMop', '810002', 'CurvePoint', 'Reset Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.ResetTime', 0, 'TableCurve.ResetTime', '810003', 'CurvePoint', 'Reset Time', 1, 6, '', 0),
    ('CustomData', 0, 'CustomData', '10', 'File', 'Custom Data', 1, 6, '', 0),
    -- DNP response port (device, "0" = the request's port) and its program mirror (AppRules.PostAccessSettingsRules)
    ('DNP.dst_port_other_resp', 2, 'DNP.dst_port_other_resp', '600120010', 'UINT16Port', 'DNP Response Port', 1, 6, '', 1),
    ('UdpPortForResponse', 1, 'UdpPortForResponse', '', 'OnOff', 'UDP Port For Response', 1, 1, 'OnOffList', 0);
-- The four 51 table curves of a settings file (_51CurveRules: TableCurve<n>.Pickup|Reset.X|Y, 40 points each).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
    SELECT 'TableCurve' || i || '.' || c.Part, 1, 'TableCurve' || i || '.' || c.Part, '', 'Text', 'Table Curve ' || i || ' ' || c.Part, 1, 6, 0
    FROM n, (SELECT 'Pickup.X' AS Part UNION ALL SELECT 'Pickup.Y' UNION ALL SELECT 'Reset.X' UNION ALL SELECT 'Reset.Y') c;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' FROM ObjectDefinitions WHERE SettingName GLOB 'TableCurve[0-9].*';
-- The table curve screens (BaslerIXSATROScreenLibrary CustomCurve with BaslerIXSATROScreenLibrary CustomCurveControllerPickup/Reset, the table number from the
-- suffix "nP"/"nR"), in a folder beside the 51 elements that draw them; a new file's tables start from five points
-- inside the domain's ranges (the screens add, move and delete points from there), the unused points 0.
UPDATE DefaultSettings SET Data = '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Pickup.X';
UPDATE DefaultSettings SET Data = '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Pickup.Y';
UPDATE DefaultSettings SET Data = '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Reset.X';
UPDATE DefaultSettings SET Data = '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Reset.Y';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.7.8', 'Table Curves', '', '', '', 0),
    ('3.7.8.1', 'Table Curve 1 Pickup', 'CustomCurve', '1P', 'CustomCurveControllerPickup', 0),
    ('3.7.8.2', 'Table Curve 1 Reset', 'CustomCurve', '1R', 'CustomCurveControllerReset', 0),
    ('3.7.8.3', 'Table Curve 2 Pickup', 'CustomCurve', '2P', 'CustomCurveControllerPickup', 0),
    ('3.7.8.4', 'Table Curve 2 Reset', 'CustomCurve', '2R', 'CustomCurveControllerReset', 0),
    ('3.7.8.5', 'Table Curve 3 Pickup', 'CustomCurve', '3P', 'CustomCurveControllerPickup', 0),
    ('3.7.8.6', 'Table Curve 3 Reset', 'CustomCurve', '3R', 'CustomCurveControllerReset', 0),
    ('3.7.8.7', 'Table Curve 4 Pickup', 'CustomCurve', '4P', 'CustomCurveControllerPickup', 0),
    ('3.7.8.8', 'Table Curve 4 Reset', 'CustomCurve', '4R', 'CustomCurveControllerReset', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('UINT16Port', 'UINT16Port', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit');
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('MinorAlarm.Bpi', '0'), ('MinorAlarm.State', '0'), ('MinorAlarm.QueueBpi', '0'), ('MinorAlarm.QueueState', '0'),
    ('MajorAlarm.Bpi', '0'), ('MajorAlarm.State', '0'), ('MajorAlarm.QueueBpi', '0'), ('MajorAlarm.QueueState', '0'),
    ('Target.Bpi', '0'), ('Target.State', '0'), ('Target.QueueBpi', '0'), ('Target.QueueState', '0'),
    ('DynamicAlarms.LOCAL_CONTACTS_IN1', '0,0'), ('DynamicTargets.LOCAL_CONTACTS_IN1', '0'),
    ('TableCurve.InputCurve', '1'), ('TableCurve.OutputCurve', '1'), ('TableCurve.TripMop', '0'), ('TableCurve.TripTime', '0'),
    ('TableCurve.ResetMop', '0'), ('TableCurve.ResetTime', '0'), ('DNP.dst_port_other_resp', '0'), ('UdpPortForResponse', '0'), ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54'), ('CustomData', '78DA737175730CF509010007CE0206');

-- ===================================================================================================
-- Settings explorer: a node for each screen (the plug-in's views and controllers, BaslerIXSATROScreenLibrary's, or generated)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    -- The operation view at AppRules.OPERATION_VIEW_TREE_ADDR (0.08), which MainMDIViewController opens at start
    -- (docked right where the view allows it, else as a document): the logic, BaslerIXSATROScreenLibrary's LogicView2/LogicController2
    -- over Domain.GetDeviceLogicRules (the plug-in's LogicController, a LogicControllerBase, needs App.LogicRules,
    -- which the Domain leaves Nothing).
    ('0', 'Operation', '', '', '', 0),
    ('0.08', 'Logic', 'LogicView2', '', 'LogicController2', 0),
    ('1', 'General Settings', '', '', '', 0),
    ('1.1', 'Device Info', 'DeviceInfoView', '', 'DeviceInfoController', 0),
    ('1.2', 'Style Number', 'StyleNumber', '', 'StyleNumberController', 0),
    ('1.3', 'IP Settings', 'EthernetView', '', 'EthernetController', 0),
    ('1.4', 'Diagnostics Mode', 'DiagnosticsModeSetup', '', 'DiagnosticsModeSetupController', 0),
    ('2', 'System Parameters', '', '', '', 0),
    ('2.1', 'Power System', 'PowerSystemView', '', 'PowerSystemController', 0),
    ('2.2', 'CT/VT Setup', 'CTVTView', '', '', 0),
    ('2.3', 'Setting Groups', 'SettingsGroupView', '', 'SettingsGroupController', 0),
    ('3', 'Protection', '', '', '', 0),
    ('3.1', '24 Volts/Hertz', '_24View', '', '_24Controller', 1),
    ('3.2', '27P Undervoltage', '', '', '', 0),
    ('3.2.1', '27P-1', '_27View', 'P1', '_27Controller', 1),
    ('3.2.2', '27P-2', '_27View', 'P2', '_27Controller', 1),
    ('3.2.3', '27P-3', '_27View', 'P3', '_27Controller', 1),
    ('3.2.4', '27P-4', '_27View', 'P4', '_27Controller', 1),
    ('3.2.5', '27P-5', '_27View', 'P5', '_27Controller', 1),
    ('3.3', '27X Auxiliary Undervoltage', '', '', '', 0),
    ('3.3.1', '27X-1', '_27XView', 'X1', '_27XController', 1),
    ('3.3.2', '27X-2', '_27XView', 'X2', '_27XController', 1),
    ('3.3.3', '27X-3', '_27XView', 'X3', '_27XController', 1),
    ('3.3.4', '27X-4', '_27XView', 'X4', '_27XController', 1),
    ('3.4', '32 Directional Power', '', '', '', 0),
    ('3.4.1', '32-1', '_32View', '1', '_32Controller', 1),
    ('3.4.2', '32-2', '_32View', '2', '_32Controller', 1),
    ('3.5', '50 Instantaneous Overcurrent', '', '', '', 0),
    ('3.5.1', '50-1', '_50View', '1', '_50Controller', 1),
    ('3.5.2', '50-2', '_50View', '2', '_50Controller', 1),
    ('3.5.3', '50-3', '_50View', '3', '_50Controller', 1),
    ('3.5.4', '50-4', '_50View', '4', '_50Controller', 1),
    ('3.5.5', '50-5', '_50View', '5', '_50Controller', 1),
    ('3.5.6', '50-6', '_50View', '6', '_50Controller', 1),
    ('3.6', '50BF Breaker Failure', '_50BFView', '1', '_50BFController', 0),
    ('3.7', '51 Inverse Time Overcurrent', '', '', '', 0),
    ('3.7.1', '51-1', '_51View', '1', '_51Controller', 1),
    ('3.7.2', '51-2', '_51View', '2', '_51Controller', 1),
    ('3.7.3', '51-3', '_51View', '3', '_51Controller', 1),
    ('3.7.4', '51-4', '_51View', '4', '_51Controller', 1),
    ('3.7.5', '51-5', '_51View', '5', '_51Controller', 1),
    ('3.7.6', '51-6', '_51View', '6', '_51Controller', 1),
    ('3.7.7', '51-7', '_51View', '7', '_51Controller', 1),
    ('3.8', '59P Overvoltage', '', '', '', 0),
    ('3.8.1', '59P-1', '_59View', 'P1', '_59Controller', 1),
    ('3.8.2', '59P-2', '_59View', 'P2', '_59Controller', 1),
    ('3.8.3', '59P-3', '_59View', 'P3', '_59Controller', 1),
    ('3.8.4', '59P-4', '_59View', 'P4', '_59Controller', 1),
    ('3.9', '59X Auxiliary Overvoltage', '', '', '', 0),
    ('3.9.1', '59X-1', '_59XView', 'X1', '_59XController', 1),
    ('3.9.2', '59X-2', '_59XView', 'X2', '_59XController', 1),
    ('3.9.3', '59X-3', '_59XView', 'X3', '_59XController', 1),
    ('3.9.4', '59X-4', '_59XView', 'X4', '_59XController', 1),
    ('3.10', '60FL Fuse Loss', '_60FLView', '', '_60FLController', 0),
    ('3.11', '62 Logic Timers', '_62View', '', '_62Controller', 1),
    ('3.12', '67N Ground Directional', '_67NView', '', '_67NController', 0),
    ('3.13', '79 Recloser', '_79View', '', '_79Controller', 0),
    ('3.14', '81 Frequency', '', '', '', 0),
    ('3.14.1', '81-1', '_81View', '1', '_81Controller', 1),
    ('3.14.2', '81-2', '_81View', '2', '_81Controller', 1),
    ('3.14.3', '81-3', '_81View', '3', '_81Controller', 1),
    ('3.14.4', '81-4', '_81View', '4', '_81Controller', 1),
    ('3.14.5', '81-5', '_81View', '5', '_81Controller', 1),
    ('3.14.6', '81-6', '_81View', '6', '_81Controller', 1),
    ('3.14.7', '81-7', '_81View', '7', '_81Controller', 1),
    ('3.14.8', '81-8', '_81View', '8', '_81Controller', 1),
    ('4', 'Control', '', '', '', 0),
    ('4.1', '43 Virtual Switches', '_43SetupView', '', '_43SetupController', 0),
    ('5', 'Inverter', '', '', '', 0),
    ('5.1', 'Power Factor', 'PviPfView', '', 'PviPfController', 0),
    ('5.2', 'Grid Monitor', 'PviGridMonitorView', '', 'PviGridMonitorController', 0),
    ('5.3', 'Anti-Islanding', 'PviAntiIslandView', '', 'PviAntiIslandController', 0),
    ('6', 'Summaries', '', '', '', 0),
    ('6.1', 'General Summary', 'GeneralSummary', '', 'GeneralSummaryController', 0),
    ('6.2', 'System Summary', 'SystemSummary', '', 'SystemSummaryController', 0),
    ('6.3', 'Protection Summary', 'ProtectionSummary', '', 'ProtectionSummaryController', 0),
    ('6.4', 'Current Protection Summary', 'CurrentProtectionSummary', '', 'CurrentProtectionSummaryController', 0),
    ('6.5', 'Voltage Protection Summary', 'VoltageProtectionSummary', '', 'VoltageProtectionSummaryController', 0),
    ('6.6', 'Frequency Protection Summary', 'FrequencyProtectionSummary', '', 'FrequencyProtectionSummaryController', 0),
    ('6.7', 'Power Protection Summary', 'PowerProtectionSummary', '', 'PowerProtectionSummaryController', 0),
    ('6.8', 'Control Summary', 'ControlProtectionSummary', '', 'ControlProtectionSummaryController', 0),
    ('6.9', 'Alarm Summary', 'AlarmSummary', '', 'AlarmSummaryController', 0);

-- Metering explorer
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Device Info', 'MeterDeviceInfoView', 'MeterDeviceInfoController'),
    ('2', 'Demand', '', ''),
    ('2.1', 'Current', 'MeterDemandCurrentView', 'MeterDemandCurrentController'),
    ('2.2', 'Real Power', 'MeterDemandWattView', 'MeterDemandWattController'),
    ('2.3', 'Reactive Power', 'MeterDemandVarView', 'MeterDemandVarController'),
    ('2.4', 'Apparent Power', 'MeterDemandVAView', 'MeterDemandVAController'),
    ('3', 'Energy', 'MeterEnergyView', 'MeterEnergyController'),
    ('4', 'Power Quality', 'MeterPQDipSwellView', 'MeterPQDipSwellController'),
    ('5', 'Recloser', 'MeterRecloserView', 'MeterRecloserController'),
    ('6', 'Sync', 'MeterSyncView', 'MeterSyncController'),
    ('7', 'Inverter Operation', 'MeterPviOperationView', 'MeterPviOperationController'),
    ('8', 'Inverter Log', 'InverterLog', 'InverterLogController'),
    ('9', 'Control', '', ''),
    ('9.1', 'Output Override', 'OutputOverrideMeterView', 'OutputOverrideController'),
    ('9.2', 'Breaker Control', '_101MeteringView', '_101Controller'),
    ('9.3', 'Breaker Status', 'MeterBreakerStatusView', 'MeterBreakerStatusController'),
    ('9.4', 'Virtual Switches', '_43View', '_43Controller'),
    ('9.5', 'Setting Group Control', 'SettingGroupControlView', 'SettingGroupControlController'),
    ('9.6', 'Outputs', 'MeterOutputsView', 'PviMeterOutputsController'),
    ('9.7', 'Lockout Status', 'MeterLockoutStatusView', 'MeterLockoutStatusController');

-- ===================================================================================================
-- Programmable logic (tree node 0.08: BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules, the BaslerIXSATROLogicLibrary2
-- logic designer): the designer's tables (BaslerIXSATROLogicLibrary2 DeviceData readers, with the columns they order by), its pages, the
-- compiler's limits (BaslerIXSATROLogicLibrary2 LogicConstraints), its gates, and a physical input and output to wire (the contact
-- input IN1 and output OUT1 of AllBinaryPoints).
-- ===================================================================================================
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
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable)
    SELECT '1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'
    UNION ALL SELECT '1.1', 'IN1', Description, Name, Name, 'PhysicalInput', BPI, 'True' FROM AllBinaryPoints WHERE Name = 'LOCAL_CONTACTS_IN1'
    UNION ALL SELECT '2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'
    UNION ALL SELECT '2.1', 'OUT1', Description, Name, Name, 'PhysicalOutput', BPI, 'True' FROM AllBinaryPoints WHERE Name = 'LOCAL_CONTACTS_OUT1'
    UNION ALL SELECT '9', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False';
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('LOCAL_CONTACTS_OUT1', '0', '1');

-- ===================================================================================================
-- Settings the summary screens read beside the tree's screens (their controllers' view and control names):
-- 25 sync check and 24 (VoltageProtectionSummaryController), 86 lockouts and 101 breaker control
-- (ControlProtectionSummaryController), breaker monitoring and demands (AlarmSummaryController).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BkrExponent', 'BkrExponent', 'Single', '1', '3', '0.1', 'NoUnit', 'NoUnit'),
    ('BkrDuty', 'BkrDuty', 'Single', '0', '42000000', '1', 'NoUnit', 'NoUnit'),
    ('DemandInterval', 'DemandInterval', 'UINT16', '0', '60', '1', 'NoUnit', 'NoUnit'),
    ('DemandPower', 'DemandPower', 'Single', '0', '99999', '0.1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('BkrAlarmTypeList', 0, '0', 'Disabled'), ('BkrAlarmTypeList', 1, '1', 'Duty'), ('BkrAlarmTypeList', 2, '2', 'Operations'),
    ('BkrAlarmTypeList', 3, '3', 'Clearing Time');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25View________:MainGroupMode', 2, '_25.Mode', '1600000', 'List', '25 Mode', 1, 6, 'OnOffList', 1),
    ('_25View________:MainGroupVoltageDiff', 2, '_25.VoltageDiff', '1600001', 'VoltagePickup', '25 Voltage Difference', 1, 6, '', 1),
    ('_86View________:86_1GroupMode', 2, '_86_1.Mode', '1700000', 'List', '86-1 Mode', 1, 6, 'OnOffList', 1),
    ('_86View________:86_2GroupMode', 2, '_86_2.Mode', '1700100', 'List', '86-2 Mode', 1, 6, 'OnOffList', 1),
    ('_101View_______:Mode', 2, '_101.Mode', '1800000', 'List', '101 Mode', 1, 6, 'OnOffList', 1),
    ('BreakerMonitori:BMMode', 2, 'BreakerMonitoring.Mode', '1900000', 'List', 'Breaker Duty Mode', 1, 6, 'OnOffList', 1),
    ('BreakerMonitori:Exponent', 2, 'BreakerMonitoring.Exponent', '1900001', 'BkrExponent', 'Breaker Duty Exponent', 1, 6, '', 1),
    ('BreakerMonitori:MaxDuty', 2, 'BreakerMonitoring.MaxDuty', '1900002', 'BkrDuty', 'Breaker Maximum Duty', 1, 6, '', 1),
    ('BreakerMonitori:Alarm1Type', 2, 'BreakerMonitoring.Alarm1Type', '1900010', 'List', 'Breaker Alarm 1 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm1Threshold', 2, 'BreakerMonitoring.Alarm1Threshold', '1900011', 'BkrDuty', 'Breaker Alarm 1 Threshold', 1, 6, '', 1),
    ('BreakerMonitori:Alarm2Type', 2, 'BreakerMonitoring.Alarm2Type', '1900020', 'List', 'Breaker Alarm 2 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm2Threshold', 2, 'BreakerMonitoring.Alarm2Threshold', '1900021', 'BkrDuty', 'Breaker Alarm 2 Threshold', 1, 6, '', 1),
    ('BreakerMonitori:Alarm3Type', 2, 'BreakerMonitoring.Alarm3Type', '1900030', 'List', 'Breaker Alarm 3 Type', 1, 6, 'BkrAlarmTypeList', 1),
    ('BreakerMonitori:Alarm3Threshold', 2, 'BreakerMonitoring.Alarm3Threshold', '1900031', 'BkrDuty', 'Breaker Alarm 3 Threshold', 1, 6, '', 1),
    ('DemandsView____:IntervalPhase', 2, 'Demands.IntervalPhase', '2000000', 'DemandInterval', 'Phase Demand Interval', 1, 6, '', 1),
    ('DemandsView____:IntervalNeutral', 2, 'Demands.IntervalNeutral', '2000001', 'DemandInterval', 'Neutral Demand Interval', 1, 6, '', 1),
    ('DemandsView____:IntervalNegSeq', 2, 'Demands.IntervalNegSeq', '2000002', 'DemandInterval', 'Negative Sequence Demand Interval', 1, 6, '', 1),
    ('DemandsView____:CurrentPhase', 2, 'Demands.CurrentPhase', '2000010', 'Pickup', 'Phase Current Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:CurrentNeutral', 2, 'Demands.CurrentNeutral', '2000011', 'Pickup', 'Neutral Current Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:CurrentNegSeq', 2, 'Demands.CurrentNegSeq', '2000012', 'Pickup', 'Negative Sequence Current Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:RealPowerForward', 2, 'Demands.RealPowerForward', '2000020', 'DemandPower', 'Forward Watts Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:RealPowerReverse', 2, 'Demands.RealPowerReverse', '2000021', 'DemandPower', 'Reverse Watts Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:ReactivePowerForward', 2, 'Demands.ReactivePowerForward', '2000022', 'DemandPower', 'Forward Vars Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:ReactivePowerReverse', 2, 'Demands.ReactivePowerReverse', '2000023', 'DemandPower', 'Reverse Vars Demand Alarm', 1, 6, '', 1),
    ('DemandsView____:ApparentPowerSPos', 2, 'Demands.ApparentPowerSPos', '2000024', 'DemandPower', 'Apparent Power Demand Alarm', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_25.Mode', '0'), ('_25.VoltageDiff', '0'), ('_86_1.Mode', '0'), ('_86_2.Mode', '0'), ('_101.Mode', '0'),
    ('BreakerMonitoring.Mode', '0'), ('BreakerMonitoring.Exponent', '2'), ('BreakerMonitoring.MaxDuty', '0'),
    ('BreakerMonitoring.Alarm1Type', '0'), ('BreakerMonitoring.Alarm1Threshold', '0'), ('BreakerMonitoring.Alarm2Type', '0'),
    ('BreakerMonitoring.Alarm2Threshold', '0'), ('BreakerMonitoring.Alarm3Type', '0'), ('BreakerMonitoring.Alarm3Threshold', '0'),
    ('Demands.IntervalPhase', '15'), ('Demands.IntervalNeutral', '15'), ('Demands.IntervalNegSeq', '15'),
    ('Demands.CurrentPhase', '0'), ('Demands.CurrentNeutral', '0'), ('Demands.CurrentNegSeq', '0'),
    ('Demands.RealPowerForward', '0'), ('Demands.RealPowerReverse', '0'), ('Demands.ReactivePowerForward', '0'),
    ('Demands.ReactivePowerReverse', '0'), ('Demands.ApparentPowerSPos', '0');
-- 101 breaker control's metering screen (_101Controller) reads its mode from the live settings.
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('_101.Mode', '0');

-- 24 volts/hertz: the rest of BaslerIXSATROScreenLibrary _24View's boxes (inverse-time curve, time and reset dials, definite and alarm
-- times), group settings keyed after its pickups (key G FF III PP: FF 01, PP 05-10).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_24CurveList', 0, '0', '(M-1)^0.5'), ('_24CurveList', 1, '1', '(M-1)^1'), ('_24CurveList', 2, '2', '(M-1)^2');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT '_24View________:' || c.Ctl, 3, '_24.' || c.Name || '.Group#',
           '101000' || c.PP || ',201000' || c.PP || ',301000' || c.PP || ',401000' || c.PP, c.Attr, c.Text, 1, 6, c.List, 1 FROM
    (SELECT 'uiITTimeDial' AS Ctl, 'ITTimeDial' AS Name, '05' AS PP, 'TimeDial' AS Attr, 'Inverse Time Dial' AS Text, '' AS List
     UNION ALL SELECT 'uiITCurve', 'ITCurve', '06', 'List', 'Inverse Time Curve', '_24CurveList'
     UNION ALL SELECT 'uiITResetDial', 'ITResetDial', '07', 'TimeDial', 'Inverse Time Reset Dial', ''
     UNION ALL SELECT 'uiDTTime1', 'DTTime1', '08', 'Time', 'Definite Time 1', ''
     UNION ALL SELECT 'uiDTTime2', 'DTTime2', '09', 'Time', 'Definite Time 2', ''
     UNION ALL SELECT 'uiAlarmTime', 'AlarmTime', '10', 'Time', 'Alarm Time', '') c;
INSERT INTO DefaultSettings (SettingName, Data)
    WITH RECURSIVE g(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM g WHERE i < 3)
    SELECT replace(o.SettingName, '#', g.i), CASE WHEN o.SettingName GLOB '*Dial.Group#' THEN '1' WHEN o.SettingName GLOB '*Time[12].Group#' OR o.SettingName = '_24.AlarmTime.Group#' THEN '50' ELSE '0' END
    FROM ObjectDefinitions o, g WHERE o.ObjectID IN ('_24View________:uiITTimeDial', '_24View________:uiITCurve', '_24View________:uiITResetDial',
                                                     '_24View________:uiDTTime1', '_24View________:uiDTTime2', '_24View________:uiAlarmTime');

-- Live readings of the inverter operation screen: Single values in the metering punts (R7 display).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterValue', 'MeterValue', 'Single', '', '', '', 'NoUnit', 'NoUnit'),
    ('MeterText', 'MeterText', 'String', '', '', '', 'NoUnit', 'NoUnit');

-- ===================================================================================================
-- Modbus mapping (tree node 1.5: BaslerIXSATROScreenLibrary MappingView/ModbusMappingController over BaslerIXSATROMainLibrary ModbusMappingRules, enabled by a
-- style with "3" at index 15): the source registers, and the 125 poll block slots ModbusMappingsTable1.000-124
-- (registers 9875-9999), each holding the register mapped to it or 9874 (free).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ModbusRegister', 'ModbusRegister', 'UINT16', '0', '9999', '1', 'NoUnit', 'NoUnit');
INSERT INTO ModbusMappingItems (ID, RegID, Name, Description, RegSize, SizeInBytes, Type, Category, CategoryDesc) VALUES
    (1, 40, 'VabMag', 'Vab Magnitude', 2, 4, 'Float', 'Metering', 'Voltage'),
    (2, 42, 'VbcMag', 'Vbc Magnitude', 2, 4, 'Float', 'Metering', 'Voltage'),
    (3, 44, 'VcaMag', 'Vca Magnitude', 2, 4, 'Float', 'Metering', 'Voltage'),
    (4, 50, 'IaMag', 'Ia Magnitude', 2, 4, 'Float', 'Metering', 'Current'),
    (5, 52, 'IbMag', 'Ib Magnitude', 2, 4, 'Float', 'Metering', 'Current'),
    (6, 54, 'IcMag', 'Ic Magnitude', 2, 4, 'Float', 'Metering', 'Current'),
    (7, 60, 'Frequency', 'Frequency', 2, 4, 'Float', 'Metering', 'Frequency'),
    (8, 70, 'BreakerStatus', 'Breaker Status', 1, 2, 'Uint16', 'Status', 'Status');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 124)
    SELECT 'ModbusMappingsTable1.' || printf('%03d', i), 2, 'ModbusMappingsTable1.' || printf('%03d', i), CAST(600160000 + i AS TEXT),
           'ModbusRegister', 'Poll Block Register ' || (9875 + i), 1, 7, 0 FROM n;
INSERT INTO DefaultSettings (SettingName, Data)
    WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 124)
    SELECT 'ModbusMappingsTable1.' || printf('%03d', i), '9874' FROM n;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.5', 'Modbus Mapping', 'MappingView', '', 'ModbusMappingController', 0);

-- ===================================================================================================
-- DNP (tree nodes 1.6.x: BaslerIXSATROScreenLibrary MappingView with the DNP mapping controllers, DnpScalingView with the scaling ones, over
-- BaslerIXSATROMainLibrary DnpRules; enabled by the same style character as Modbus): the points, and the user maps "slot:point,..."
-- with their active point counts and the "point:scale,..." factors (BaslerIXSATRODataLibrary Dnp setting names).
-- ===================================================================================================
INSERT INTO DnpBinaryInList (Number, "Group", Name, BPI) VALUES
    (0, 'Contacts', 'IN1', 7), (1, 'Contacts', 'IN2', 8), (2, 'Contacts', 'OUT1', 1), (3, 'Contacts', 'OUT2', 2);
INSERT INTO DnpAnalogInList (Number, "Group", Name, Description, Scale, Units) VALUES
    (0, 'Metering', 'VabMag', 'Vab Magnitude', 1, 'V'), (1, 'Metering', 'IaMag', 'Ia Magnitude', 1, 'A'),
    (2, 'Metering', 'Frequency', 'Frequency', 0.01, 'Hz');
INSERT INTO DnpAnalogOutList (Number, "Group", Name, Description, Scale, Units) VALUES
    (0, 'Control', 'PFSetpoint', 'PF Setpoint', 0.01, '');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('DnpPoints', 'DnpPoints', 'UINT16', '0', '1000', '1', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('DNPBinaryPointMap', 2, 'DNPBinaryPointMap', '600170000', 'Text', 'DNP Binary Input Map', 1, 7, 0),
    ('DNPNumberOfActiveBIPoints', 2, 'DNPNumberOfActiveBIPoints', '600170001', 'DnpPoints', 'DNP Active Binary Inputs', 1, 7, 0),
    ('DNPAnalogPointMap', 2, 'DNPAnalogPointMap', '600170002', 'Text', 'DNP Analog Input Map', 1, 7, 0),
    ('DNPNumberOfActiveAIpoints', 2, 'DNPNumberOfActiveAIpoints', '600170003', 'DnpPoints', 'DNP Active Analog Inputs', 1, 7, 0),
    ('DNPDefaultAIScalingFactor', 2, 'DNPDefaultAIScalingFactor', '600170004', 'Text', 'DNP Analog Input Scale Factors', 1, 7, 0),
    ('DNPDefaultAOScalingFactor', 2, 'DNPDefaultAOScalingFactor', '600170005', 'Text', 'DNP Analog Output Scale Factors', 1, 7, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('DNPBinaryPointMap', '0:0,1:1'), ('DNPNumberOfActiveBIPoints', '2'), ('DNPAnalogPointMap', '0:0,1:1,2:2'),
    ('DNPNumberOfActiveAIpoints', '3'), ('DNPDefaultAIScalingFactor', '0:1.000,1:1.000,2:0.010'), ('DNPDefaultAOScalingFactor', '0:0.010');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.6', 'DNP', '', '', '', 0),
    ('1.6.1', 'DNP Binary Input Mapping', 'MappingView', '', 'DnpBinaryInputMappingController', 0),
    ('1.6.2', 'DNP Analog Input Mapping', 'MappingView', '', 'DnpAnalogInputMappingController', 0),
    ('1.6.3', 'DNP Analog Input Scaling', 'DnpScalingView', '', 'DnpAnalogInputScalingController', 0),
    ('1.6.4', 'DNP Analog Output Scaling', 'DnpScalingView', '', 'DnpAnalogOutputScalingController', 0);

-- ===================================================================================================
-- Demand current editor (DemandEditorController over DemandCurrentEditor, opened by the Current demand meter's Edit
-- button): the peak demand currents the user presets; an edit is kept as "<setting>_edit" and uploaded from the dialog
-- (BaslerIXSATROScreenLibrary BaseEditController).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('DemandPreset', 'DemandPreset', 'Single', '0', '99999', '0.01', 'A', 'A');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('DemandCurrentEd:uiCurrentIA', 2, 'DemandCurrentEditor.IA', '700100010', 'DemandPreset', 'Peak Demand IA', 1, 6, 0),
    ('DemandCurrentEd:uiCurrentIB', 2, 'DemandCurrentEditor.IB', '700100011', 'DemandPreset', 'Peak Demand IB', 1, 6, 0),
    ('DemandCurrentEd:uiCurrentIC', 2, 'DemandCurrentEditor.IC', '700100012', 'DemandPreset', 'Peak Demand IC', 1, 6, 0),
    ('DemandCurrentEd:uiCurrentIG', 2, 'DemandCurrentEditor.IG', '700100013', 'DemandPreset', 'Peak Demand IG', 1, 6, 0),
    ('DemandCurrentEd:uiSeqCurrentI2', 2, 'DemandCurrentEditor.I2', '700100014', 'DemandPreset', 'Peak Demand I2', 1, 6, 0),
    ('DemandCurrentEd:uiSeqCurrent3I0', 2, 'DemandCurrentEditor.3I0', '700100015', 'DemandPreset', 'Peak Demand 3I0', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DemandCurrentEditor.IA', '0'), ('DemandCurrentEditor.IB', '0'),
    ('DemandCurrentEditor.IC', '0'), ('DemandCurrentEditor.IG', '0'), ('DemandCurrentEditor.I2', '0'), ('DemandCurrentEditor.3I0', '0');

-- Device security setup (BaslerIXSATROScreenLibrary SecurityView/SecurityController over AppSecurity's 26 users; the Access_Control settings above).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.7', 'Device Security Setup', 'SecurityView', '', 'SecurityController', 0);
-- Port access (BaslerIXSATROScreenLibrary PortAccessView, PortAccessController over BaslerIXSATROMainLibrary PortAccessConfigRules): each port's unsecured and
-- secured access level, the Access_Control.UnsecuredAccess/SecuredAccess settings above (AppSecurity.GetUnsecuredAccessKey).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, PrintScreen) VALUES
    ('1.9', 'Port Access', 'PortAccessView', '', 'PortAccessController', 0);


-- ===================================================================================================
-- RTD input editor (RTDInputEditorController over RTDInputEditor, a BaslerIXSATROScreenLibrary BaseEditController dialog): the twelve RTD
-- input temperatures; each has an English (degF, first) and a metric (degC) range, picked by System_Configure.SystemUnits.
-- ===================================================================================================
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('degF', 'degF', 'degF'), ('degC', 'degC', 'degC');
INSERT INTO Strings (Name, English) VALUES ('degF', 'F'), ('degC', 'C');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit)
    SELECT Name, Name, '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', Name FROM Units WHERE Name IN ('degF', 'degC');
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RTDInput', 'RTDInputF', 'Single', 'English', '-58', '482', '1', 'degF', 'degF'),
    ('RTDInput', 'RTDInputC', 'Single', 'Metric', '-50', '250', '1', 'degC', 'degC');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('RTDInputEditor_:uiRTD1', 2, 'RTDInputEditor.RTD1', '701000000', 'RTDInput', 'RTD Input 1', 1, 6, 0),
    ('RTDInputEditor_:uiRTD2', 2, 'RTDInputEditor.RTD2', '701000001', 'RTDInput', 'RTD Input 2', 1, 6, 0),
    ('RTDInputEditor_:uiRTD3', 2, 'RTDInputEditor.RTD3', '701000002', 'RTDInput', 'RTD Input 3', 1, 6, 0),
    ('RTDInputEditor_:uiRTD4', 2, 'RTDInputEditor.RTD4', '701000003', 'RTDInput', 'RTD Input 4', 1, 6, 0),
    ('RTDInputEditor_:uiRTD5', 2, 'RTDInputEditor.RTD5', '701000004', 'RTDInput', 'RTD Input 5', 1, 6, 0),
    ('RTDInputEditor_:uiRTD6', 2, 'RTDInputEditor.RTD6', '701000005', 'RTDInput', 'RTD Input 6', 1, 6, 0),
    ('RTDInputEditor_:uiRTD7', 2, 'RTDInputEditor.RTD7', '701000006', 'RTDInput', 'RTD Input 7', 1, 6, 0),
    ('RTDInputEditor_:uiRTD8', 2, 'RTDInputEditor.RTD8', '701000007', 'RTDInput', 'RTD Input 8', 1, 6, 0),
    ('RTDInputEditor_:uiRTD9', 2, 'RTDInputEditor.RTD9', '701000008', 'RTDInput', 'RTD Input 9', 1, 6, 0),
    ('RTDInputEditor_:uiRTD10', 2, 'RTDInputEditor.RTD10', '701000009', 'RTDInput', 'RTD Input 10', 1, 6, 0),
    ('RTDInputEditor_:uiRTD11', 2, 'RTDInputEditor.RTD11', '701000010', 'RTDInput', 'RTD Input 11', 1, 6, 0),
    ('RTDInputEditor_:uiRTD12', 2, 'RTDInputEditor.RTD12', '701000011', 'RTDInput', 'RTD Input 12', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('RTDInputEditor.RTD1', '0'), ('RTDInputEditor.RTD2', '0'), ('RTDInputEditor.RTD3', '0'), ('RTDInputEditor.RTD4', '0'), ('RTDInputEditor.RTD5', '0'), ('RTDInputEditor.RTD6', '0'), ('RTDInputEditor.RTD7', '0'), ('RTDInputEditor.RTD8', '0'), ('RTDInputEditor.RTD9', '0'), ('RTDInputEditor.RTD10', '0'), ('RTDInputEditor.RTD11', '0'), ('RTDInputEditor.RTD12', '0');

-- ===================================================================================================
-- Outputs meter (PviMeterOutputsController over BaslerIXSATROScreenLibrary MeterOutputsController): each output's name, label, state light
-- (its binary point) and on/off label; the outputs after OUTA show only in diagnostics mode.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterOutputsView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterOutputsView', 'MeterOutputs', 'GroupBox', 0, 'Outputs', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.HeaderStaticLabel', 'Label', 1, 'Physical Output', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.HeaderLabel', 'Label', 2, 'Output Label', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.HeaderStatus', 'Label', 3, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.HeaderStateLabel', 'Label', 4, 'Status', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output1StaticLabel', 'Label', 5, 'OUTA', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output1Label', 'Label', 6, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output1Status', 'LED', 7, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output1StateLabel', 'Label', 8, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output2StaticLabel', 'Label', 9, 'OUT1', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output2Label', 'Label', 10, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output2Status', 'LED', 11, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output2StateLabel', 'Label', 12, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output3StaticLabel', 'Label', 13, 'OUT2', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output3Label', 'Label', 14, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output3Status', 'LED', 15, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output3StateLabel', 'Label', 16, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output4StaticLabel', 'Label', 17, 'OUT3', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output4Label', 'Label', 18, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output4Status', 'LED', 19, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output4StateLabel', 'Label', 20, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output5StaticLabel', 'Label', 21, 'OUT4', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output5Label', 'Label', 22, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output5Status', 'LED', 23, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output5StateLabel', 'Label', 24, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output6StaticLabel', 'Label', 25, 'OUT5', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output6Label', 'Label', 26, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output6Status', 'LED', 27, '', -1, 'M'),
    ('MeterOutputsView', 'MeterOutputs.Output6StateLabel', 'Label', 28, '', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OutputOnLabels.OutA', 2, 'OutputOnLabels.OutA', '600390036', 'Text', 'OUTA On Label', 1, 7, '', 1),
    ('OutputOffLabels.OutA', 2, 'OutputOffLabels.OutA', '600390046', 'Text', 'OUTA Off Label', 1, 7, '', 1),
    ('OutputOnLabels.Out1', 2, 'OutputOnLabels.Out1', '600390031', 'Text', 'OUT1 On Label', 1, 7, '', 1),
    ('OutputOffLabels.Out1', 2, 'OutputOffLabels.Out1', '600390041', 'Text', 'OUT1 Off Label', 1, 7, '', 1),
    ('OutputOnLabels.Out2', 2, 'OutputOnLabels.Out2', '600390032', 'Text', 'OUT2 On Label', 1, 7, '', 1),
    ('OutputOffLabels.Out2', 2, 'OutputOffLabels.Out2', '600390042', 'Text', 'OUT2 Off Label', 1, 7, '', 1),
    ('OutputOnLabels.Out3', 2, 'OutputOnLabels.Out3', '600390033', 'Text', 'OUT3 On Label', 1, 7, '', 1),
    ('OutputOffLabels.Out3', 2, 'OutputOffLabels.Out3', '600390043', 'Text', 'OUT3 Off Label', 1, 7, '', 1),
    ('OutputOnLabels.Out4', 2, 'OutputOnLabels.Out4', '600390034', 'Text', 'OUT4 On Label', 1, 7, '', 1),
    ('OutputOffLabels.Out4', 2, 'OutputOffLabels.Out4', '600390044', 'Text', 'OUT4 Off Label', 1, 7, '', 1),
    ('OutputOnLabels.Out5', 2, 'OutputOnLabels.Out5', '600390035', 'Text', 'OUT5 On Label', 1, 7, '', 1),
    ('OutputOffLabels.Out5', 2, 'OutputOffLabels.Out5', '600390045', 'Text', 'OUT5 Off Label', 1, 7, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('OutputOnLabels.OutA', 'ENERGIZED'), ('OutputOffLabels.OutA', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out1', 'ENERGIZED'), ('OutputOffLabels.Out1', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out2', 'ENERGIZED'), ('OutputOffLabels.Out2', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out3', 'ENERGIZED'), ('OutputOffLabels.Out3', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out4', 'ENERGIZED'), ('OutputOffLabels.Out4', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out5', 'ENERGIZED'), ('OutputOffLabels.Out5', 'DE-ENERGIZED');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('OutputOnLabels.OutA', 'ENERGIZED'), ('OutputOffLabels.OutA', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out1', 'ENERGIZED'), ('OutputOffLabels.Out1', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out2', 'ENERGIZED'), ('OutputOffLabels.Out2', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out3', 'ENERGIZED'), ('OutputOffLabels.Out3', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out4', 'ENERGIZED'), ('OutputOffLabels.Out4', 'DE-ENERGIZED'),
    ('OutputOnLabels.Out5', 'ENERGIZED'), ('OutputOffLabels.Out5', 'DE-ENERGIZED');

-- Lockout status meter (MeterLockoutStatusController, a plain BaslerIXSATROMainLibrary BaseMeterController): the relay's lockout state.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterLockoutStatusView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterLockoutStatusView', 'MeterLockoutStatusView', 'GroupBox', 0, 'Lockout Status', -1, 'M'),
    ('MeterLockoutStatusView', 'MeterLockoutStatusView.Lockout', 'MeterValue', 1, 'Lockout', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterLockoutSta:Lockout', 2, 'MeterLockoutStatusView.Lockout', '700900020', 'MeterText', 'Lockout', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MeterLockoutStatusView.Lockout', '0');

-- ===================================================================================================
-- Email (PviEmailController over BaslerIXSATROScreenLibrary EmailController): eight messages, each with a priority (Disabled locks its
-- addresses and subject), To, CC and subject; emails 3 to 8 show only in diagnostics mode.
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.8', 'Email', 'EmailView', '', 'PviEmailController', 0);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EmailView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('EmailView', 'Email1', 'GroupBox', 0, 'Email 1', -1, 'M'),
    ('EmailView', 'Email1.Email1Mode', 'ComboBox', 1, 'Priority', -1, 'M'),
    ('EmailView', 'Email1.Email1To', 'TextBox', 2, 'To', -1, 'M'),
    ('EmailView', 'Email1.Email1CC', 'TextBox', 3, 'CC', -1, 'M'),
    ('EmailView', 'Email1.Email1Subject', 'TextBox', 4, 'Subject', -1, 'M'),
    ('EmailView', 'Email2', 'GroupBox', 5, 'Email 2', -1, 'M'),
    ('EmailView', 'Email2.Email2Mode', 'ComboBox', 6, 'Priority', -1, 'M'),
    ('EmailView', 'Email2.Email2To', 'TextBox', 7, 'To', -1, 'M'),
    ('EmailView', 'Email2.Email2CC', 'TextBox', 8, 'CC', -1, 'M'),
    ('EmailView', 'Email2.Email2Subject', 'TextBox', 9, 'Subject', -1, 'M'),
    ('EmailView', 'Email3', 'GroupBox', 10, 'Email 3', -1, 'M'),
    ('EmailView', 'Email3.Email3Mode', 'ComboBox', 11, 'Priority', -1, 'M'),
    ('EmailView', 'Email3.Email3To', 'TextBox', 12, 'To', -1, 'M'),
    ('EmailView', 'Email3.Email3CC', 'TextBox', 13, 'CC', -1, 'M'),
    ('EmailView', 'Email3.Email3Subject', 'TextBox', 14, 'Subject', -1, 'M'),
    ('EmailView', 'Email4', 'GroupBox', 15, 'Email 4', -1, 'M'),
    ('EmailView', 'Email4.Email4Mode', 'ComboBox', 16, 'Priority', -1, 'M'),
    ('EmailView', 'Email4.Email4To', 'TextBox', 17, 'To', -1, 'M'),
    ('EmailView', 'Email4.Email4CC', 'TextBox', 18, 'CC', -1, 'M'),
    ('EmailView', 'Email4.Email4Subject', 'TextBox', 19, 'Subject', -1, 'M'),
    ('EmailView', 'Email5', 'GroupBox', 20, 'Email 5', -1, 'M'),
    ('EmailView', 'Email5.Email5Mode', 'ComboBox', 21, 'Priority', -1, 'M'),
    ('EmailView', 'Email5.Email5To', 'TextBox', 22, 'To', -1, 'M'),
    ('EmailView', 'Email5.Email5CC', 'TextBox', 23, 'CC', -1, 'M'),
    ('EmailView', 'Email5.Email5Subject', 'TextBox', 24, 'Subject', -1, 'M'),
    ('EmailView', 'Email6', 'GroupBox', 25, 'Email 6', -1, 'M'),
    ('EmailView', 'Email6.Email6Mode', 'ComboBox', 26, 'Priority', -1, 'M'),
    ('EmailView', 'Email6.Email6To', 'TextBox', 27, 'To', -1, 'M'),
    ('EmailView', 'Email6.Email6CC', 'TextBox', 28, 'CC', -1, 'M'),
    ('EmailView', 'Email6.Email6Subject', 'TextBox', 29, 'Subject', -1, 'M'),
    ('EmailView', 'Email7', 'GroupBox', 30, 'Email 7', -1, 'M'),
    ('EmailView', 'Email7.Email7Mode', 'ComboBox', 31, 'Priority', -1, 'M'),
    ('EmailView', 'Email7.Email7To', 'TextBox', 32, 'To', -1, 'M'),
    ('EmailView', 'Email7.Email7CC', 'TextBox', 33, 'CC', -1, 'M'),
    ('EmailView', 'Email7.Email7Subject', 'TextBox', 34, 'Subject', -1, 'M'),
    ('EmailView', 'Email8', 'GroupBox', 35, 'Email 8', -1, 'M'),
    ('EmailView', 'Email8.Email8Mode', 'ComboBox', 36, 'Priority', -1, 'M'),
    ('EmailView', 'Email8.Email8To', 'TextBox', 37, 'To', -1, 'M'),
    ('EmailView', 'Email8.Email8CC', 'TextBox', 38, 'CC', -1, 'M'),
    ('EmailView', 'Email8.Email8Subject', 'TextBox', 39, 'Subject', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EmailView______:Email1Mode', 2, 'Email1.Mode', '701100000', 'List', 'Email 1 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email1To', 2, 'Email1.To', '701100001', 'Text', 'Email 1 To', 1, 6, '', 1),
    ('EmailView______:Email1CC', 2, 'Email1.CC', '701100002', 'Text', 'Email 1 CC', 1, 6, '', 1),
    ('EmailView______:Email1Subject', 2, 'Email1.Subject', '701100003', 'Text', 'Email 1 Subject', 1, 6, '', 1),
    ('EmailView______:Email2Mode', 2, 'Email2.Mode', '701100004', 'List', 'Email 2 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email2To', 2, 'Email2.To', '701100005', 'Text', 'Email 2 To', 1, 6, '', 1),
    ('EmailView______:Email2CC', 2, 'Email2.CC', '701100006', 'Text', 'Email 2 CC', 1, 6, '', 1),
    ('EmailView______:Email2Subject', 2, 'Email2.Subject', '701100007', 'Text', 'Email 2 Subject', 1, 6, '', 1),
    ('EmailView______:Email3Mode', 2, 'Email3.Mode', '701100008', 'List', 'Email 3 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email3To', 2, 'Email3.To', '701100009', 'Text', 'Email 3 To', 1, 6, '', 1),
    ('EmailView______:Email3CC', 2, 'Email3.CC', '701100010', 'Text', 'Email 3 CC', 1, 6, '', 1),
    ('EmailView______:Email3Subject', 2, 'Email3.Subject', '701100011', 'Text', 'Email 3 Subject', 1, 6, '', 1),
    ('EmailView______:Email4Mode', 2, 'Email4.Mode', '701100012', 'List', 'Email 4 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email4To', 2, 'Email4.To', '701100013', 'Text', 'Email 4 To', 1, 6, '', 1),
    ('EmailView______:Email4CC', 2, 'Email4.CC', '701100014', 'Text', 'Email 4 CC', 1, 6, '', 1),
    ('EmailView______:Email4Subject', 2, 'Email4.Subject', '701100015', 'Text', 'Email 4 Subject', 1, 6, '', 1),
    ('EmailView______:Email5Mode', 2, 'Email5.Mode', '701100016', 'List', 'Email 5 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email5To', 2, 'Email5.To', '701100017', 'Text', 'Email 5 To', 1, 6, '', 1),
    ('EmailView______:Email5CC', 2, 'Email5.CC', '701100018', 'Text', 'Email 5 CC', 1, 6, '', 1),
    ('EmailView______:Email5Subject', 2, 'Email5.Subject', '701100019', 'Text', 'Email 5 Subject', 1, 6, '', 1),
    ('EmailView______:Email6Mode', 2, 'Email6.Mode', '701100020', 'List', 'Email 6 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email6To', 2, 'Email6.To', '701100021', 'Text', 'Email 6 To', 1, 6, '', 1),
    ('EmailView______:Email6CC', 2, 'Email6.CC', '701100022', 'Text', 'Email 6 CC', 1, 6, '', 1),
    ('EmailView______:Email6Subject', 2, 'Email6.Subject', '701100023', 'Text', 'Email 6 Subject', 1, 6, '', 1),
    ('EmailView______:Email7Mode', 2, 'Email7.Mode', '701100024', 'List', 'Email 7 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email7To', 2, 'Email7.To', '701100025', 'Text', 'Email 7 To', 1, 6, '', 1),
    ('EmailView______:Email7CC', 2, 'Email7.CC', '701100026', 'Text', 'Email 7 CC', 1, 6, '', 1),
    ('EmailView______:Email7Subject', 2, 'Email7.Subject', '701100027', 'Text', 'Email 7 Subject', 1, 6, '', 1),
    ('EmailView______:Email8Mode', 2, 'Email8.Mode', '701100028', 'List', 'Email 8 Priority', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email8To', 2, 'Email8.To', '701100029', 'Text', 'Email 8 To', 1, 6, '', 1),
    ('EmailView______:Email8CC', 2, 'Email8.CC', '701100030', 'Text', 'Email 8 CC', 1, 6, '', 1),
    ('EmailView______:Email8Subject', 2, 'Email8.Subject', '701100031', 'Text', 'Email 8 Subject', 1, 6, '', 1);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('EmailPriorityList', 0, '0', 'Disabled'), ('EmailPriorityList', 1, '1', 'Normal'), ('EmailPriorityList', 2, '2', 'High');
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Email1.Mode', '0'), ('Email1.To', '0'), ('Email1.CC', '0'), ('Email1.Subject', '0'),
    ('Email2.Mode', '0'), ('Email2.To', '0'), ('Email2.CC', '0'), ('Email2.Subject', '0'),
    ('Email3.Mode', '0'), ('Email3.To', '0'), ('Email3.CC', '0'), ('Email3.Subject', '0'),
    ('Email4.Mode', '0'), ('Email4.To', '0'), ('Email4.CC', '0'), ('Email4.Subject', '0'),
    ('Email5.Mode', '0'), ('Email5.To', '0'), ('Email5.CC', '0'), ('Email5.Subject', '0'),
    ('Email6.Mode', '0'), ('Email6.To', '0'), ('Email6.CC', '0'), ('Email6.Subject', '0'),
    ('Email7.Mode', '0'), ('Email7.To', '0'), ('Email7.CC', '0'), ('Email7.Subject', '0'),
    ('Email8.Mode', '0'), ('Email8.To', '0'), ('Email8.CC', '0'), ('Email8.Subject', '0');

-- ===================================================================================================
-- Event log (the plug-in's ReportController over BaslerIXSATROScreenLibrary ReportView, suffix SOE): read from the device's report file,
-- cleared with its reset command.
-- ===================================================================================================
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('10', 'Event Log', 'ReportView', 'SOE', 'ReportController');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EventLog.ReadAll', 0, 'EventLog.ReadAll', '401000001', 'File', 'Event Log', 1, 0, '', 0),
    ('EventLog.Reset', 0, 'EventLog.Reset', '401000006', 'Command', 'Reset Event Log', 0, 6, '', 0);
-- The device's event log, as the Event Log screen reads it (the device stand-in answers with it; a file key holds the hex
-- of its text): a header row, then one row an event, comma-separated (ReportController.UpdateListViewDisplay).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('EventLog.ReadAll', hex('DATE,TIME,EVENT' || char(13, 10) || '01/15/26,09:00:00.000,INVERTER ONLINE' || char(13, 10) ||
        '01/15/26,12:30:00.000,51 TRIP' || char(13, 10) || '01/15/26,12:30:05.000,79 LOCKOUT' || char(13, 10)));

-- ===================================================================================================
-- Protection mode lists the controllers' rules index: 27X/59X modes 4 and 5 (Vx) take the auxiliary VT ratio
-- (_27XController, _59XController), 50/51 mode 7 (IG) the ground CT ratio and the IG1/IG2 source labels.
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_27XModeList', 0, '0', 'Disabled'), ('_27XModeList', 1, '1', '3V0'), ('_27XModeList', 2, '2', 'V1'),
    ('_27XModeList', 3, '3', 'V2'), ('_27XModeList', 4, '4', 'Vx Fundamental'), ('_27XModeList', 5, '5', 'Vx Third Harmonic'),
    ('_50ModeList', 0, '0', 'Disabled'), ('_50ModeList', 1, '1', '3 Phase'), ('_50ModeList', 2, '2', '1 of 3'),
    ('_50ModeList', 3, '3', '2 of 3'), ('_50ModeList', 4, '4', '3 of 3'), ('_50ModeList', 5, '5', 'Neutral (3I0)'),
    ('_50ModeList', 6, '6', 'Negative Sequence (I2)'), ('_50ModeList', 7, '7', 'Ground (IG)');

-- Breaker control (_101MeteringView: select then operate, 1 trip / 2 close; tag and untag, 1 informational / 2 blocking).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_101.Operate', 0, '_101.Operate', '1400001', 'Command', '101 Operate', 0, 6, '', 0),
    ('_101.Untag', 0, '_101.Untag', '1400002', 'Command', '101 Untag', 0, 6, '', 0),
    ('_101.Tag', 0, '_101.Tag', '1400003', 'Command', '101 Tag', 0, 6, '', 0),
    ('_101.Select', 0, '_101.Select', '1400004', 'Command', '101 Select', 0, 6, '', 0);

-- 67N polarization (_67NController: at least one of Q, V and IG stays checked; V unlocks the zero sequence group):
-- the three boxes are bits 0 (Q), 1 (V) and 2 (IG) of one setting, the group's buttons its zero sequence modes.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('_67NView_______:ui67N_Q', 2, '_67N.Polarization', '2100000', 'List', 'Negative Sequence Polarization (Q)', 1, 6, '_67NPolarizationList', '0', 1),
    ('_67NView_______:ui67N_V', 2, '_67N.Polarization', '2100000', 'List', 'Zero Sequence Polarization (V)', 1, 6, '_67NPolarizationList', '1', 1),
    ('_67NView_______:ui67N_IG', 2, '_67N.Polarization', '2100000', 'List', 'Zero Sequence Current Polarization (IG)', 1, 6, '_67NPolarizationList', '2', 1),
    ('_67NView_______:ui67N_ZeroSequenceModes', 2, '_67N.ZeroSequenceMode', '2100001', 'List', 'Zero Sequence Mode', 1, 6, '_67NZeroSequenceList', '', 1);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('_67NPolarizationList', 0, '0', 'Q'), ('_67NPolarizationList', 1, '1', 'V'), ('_67NPolarizationList', 2, '2', 'IG'),
    ('_67NZeroSequenceList', 0, '0', 'V0IN'), ('_67NZeroSequenceList', 1, '1', 'VXIG'), ('_67NZeroSequenceList', 2, '2', 'VXIN'),
    ('_67NZeroSequenceList', 3, '3', 'V0IG');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_67N.Polarization', '3'), ('_67N.ZeroSequenceMode', '0');
-- Its lights: the trip/close, informational and blocking tag statuses, bits of the live binary points (AllBitsBitmap).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('_101MeteringVie:_101Container', 5, 'AllBitsBitmap', '700900001', 'Bitmap', '101 Trip/Close Status', 1, 0, 0),
    ('_101MeteringVie:uiInfoContainer1', 5, 'AllBitsBitmap', '700900001', 'Bitmap', '101 Informational Tag', 1, 0, 0),
    ('_101MeteringVie:uiBlockContainer1', 5, 'AllBitsBitmap', '700900001', 'Bitmap', '101 Blocking Tag', 1, 0, 0);

-- ===================================================================================================
-- Demands (DemandsController over the generated DemandsView; its settings are with the summaries' above): a zero
-- interval locks the thresholds it drives; in primary units the currents take CT circuit 1 (the phase CT), the
-- powers that CT and the phase VT.
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.4', 'Demands', 'DemandsView', '', 'DemandsController', 0);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DemandsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DemandsView', 'Intervals', 'GroupBox', 0, 'Demand Intervals', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalPhase', 'NumericTextBox', 1, 'Phase', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalNeutral', 'NumericTextBox', 2, 'Neutral', -1, 'M'),
    ('DemandsView', 'Intervals.IntervalNegSeq', 'NumericTextBox', 3, 'Negative Sequence', -1, 'M'),
    ('DemandsView', 'Current', 'GroupBox', 4, 'Current Thresholds', -1, 'M'),
    ('DemandsView', 'Current.CurrentPhase', 'NumericTextBox', 5, 'Phase', -1, 'M'),
    ('DemandsView', 'Current.CurrentNeutral', 'NumericTextBox', 6, 'Neutral', -1, 'M'),
    ('DemandsView', 'Current.CurrentNegSeq', 'NumericTextBox', 7, 'Negative Sequence', -1, 'M'),
    ('DemandsView', 'Power', 'GroupBox', 8, 'Power Thresholds', -1, 'M'),
    ('DemandsView', 'Power.RealPowerForward', 'NumericTextBox', 9, 'Forward Watts', -1, 'M'),
    ('DemandsView', 'Power.RealPowerReverse', 'NumericTextBox', 10, 'Reverse Watts', -1, 'M'),
    ('DemandsView', 'Power.ReactivePowerForward', 'NumericTextBox', 11, 'Forward Vars', -1, 'M'),
    ('DemandsView', 'Power.ReactivePowerReverse', 'NumericTextBox', 12, 'Reverse Vars', -1, 'M'),
    ('DemandsView', 'Power.ApparentPowerSPos', 'NumericTextBox', 13, 'Apparent Power', -1, 'M');
