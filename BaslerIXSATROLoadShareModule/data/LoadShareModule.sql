-- Device database of the Load Share Module plug-in (ProgramData.DATABASE_FILENAME = LoadShareModule.dat).
-- The build runs this text through sqlite3 into bin/Data/LoadShareModule.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- ===================================================================================================
-- Rows: the Load Share Module
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment) VALUES
    ('Text', 'Text', 'String', '', '', ''),
    ('DeviceID', 'DeviceID', 'String', '0', '32', ''),
    ('Password', 'Password', 'String', '', '', ''),
    ('IPAddress', 'IPAddress', 'IPAddress', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1'),
    ('Command', 'Command', 'Byte', '0', '255', '1'),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AppVersionList', 0, '1', '1.00.03'),
    ('AppVersionListTestMode', 0, '1', '1.00.03.00.01'),
    ('OnOff', 0, '0', 'Off'),
    ('OnOff', 1, '1', 'On');

INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, DescriptionID,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    -- Device Info (DeviceInfoView, read from the device, never written)
    ('DeviceInfoView_:uiAppVersion', 2, 'AppVersionInfo', '2147549220', 'Text', 'Application Version Number', 5, 1, 0, '', 1),
    ('DeviceInfoView_:uiAppBuild', 2, 'AppBuildInfo', '2147549221', 'Text', 'Application Build Date', 3, 1, 0, '', 1),
    ('DeviceInfoView_:uiBootVersion', 2, 'BootVersionInfo', '2147549222', 'Text', 'Boot Version Info', 7, 1, 0, '', 1),
    ('DeviceInfoView_:uiAppPartNo', 2, 'AppPartNum', '2147549223', 'Text', 'Part Number', 4, 1, 0, '', 1),
    ('DeviceInfoView_:uiModelNo', 2, 'ModelNum', '2147549224', 'Text', 'Model Number', 8, 1, 0, '', 1),
    ('DeviceInfoView_:uiSN', 2, 'SerialNum', '2147549225', 'Text', 'Serial Number', 9, 1, 0, '', 1),
    ('StyleNum', 2, 'StyleNum', '2147549226', 'Text', 'Style Number', -1, 1, 0, '', 0),
    -- Identification (Domain.DeviceIDSettingName): written by OEM, commas removed when a file opens (DataFileUpdate)
    ('UnitNameData', 2, 'UnitNameData', '2147549227', 'DeviceID', 'Device ID', -1, 1, 6, '', 1),
    -- The file's application version (CC), a program setting shown by both version lists
    ('DeviceInfoView_:uiAppVerList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 6, 1, 1, 'AppVersionList', 1),
    ('DeviceInfoView_:uiAppVerListTestMode', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 6, 1, 1, 'AppVersionListTestMode', 0),
    -- IP settings (generated view EthernetView, BaslerIXSATROScreenLibrary EthernetController; also Comm > Configure Ethernet)
    ('EthernetView___:UseDHCP', 2, 'UseDHCP', '2147549203', 'OnOff', 'Use DHCP', 13, 1, 6, 'OnOff', 1),
    ('EthernetView___:IP', 2, 'IPAddress', '2147549200', 'IPAddress', 'IP Address', 11, 1, 6, '', 1),
    ('EthernetView___:Subnet', 2, 'SubnetMask', '2147549202', 'IPAddress', 'Subnet Mask', 12, 1, 6, '', 1),
    ('EthernetView___:Gateway', 2, 'Gateway', '2147549201', 'IPAddress', 'Default Gateway', 10, 1, 6, '', 1),
    -- Security (AppSecurity, SecurityController): the passwords, readable and writable at their own level
    ('OEMPassword', 4, 'OEMPassword', '2147483656', 'Password', 'OEM Password', -1, 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '2147483655', 'Password', 'Engineer Password', -1, 7, 7, '', 0),
    -- Command keys (BaslerIXSATROMainLibrary CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', -1, 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', -1, 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', -1, 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', -1, 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', -1, 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', -1, 0, 1, '', 0),
    ('Reboot', 0, 'Reboot', '2147549187', 'Command', 'Reboot', -1, 0, 1, '', 0);

-- The firmware file of a device package (manifest id UploadFirmware, the name BaslerIXSATROMainLibrary CommonKeys.UploadFirmware reads),
-- looked up by the uploader (BaslerDeviceLibrary PackageUploadManager.SetFMArgsKeys): ControlSpecificData = file key, post-upload
-- reboot and status requests (none), their keys; no pre-upload version key (the application version is read). Nothing
-- in the code names the file key: a free number beside the command keys.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('UploadFirmware', 0, 'UploadFirmware', '', 'Command', 'Application Firmware', 0, 6, '2147549188,0,0,,', 0);

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '1'),
    ('AppVersionInfo', '1.00.03.00.1'),
    ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'),
    ('AppPartNum', '9499900100'),
    ('ModelNum', 'LSM'),
    ('SerialNum', 'L0000001'),
    ('StyleNum', ''),
    ('UnitNameData', 'Load Share Module'),
    ('UseDHCP', '0'),
    -- An address is kept as IpAddressControl.DeviceData holds it: the number whose bytes, high first, are its parts.
    ('IPAddress', '3232235770'),   -- 192.168.0.250
    ('SubnetMask', '4294967040'),  -- 255.255.255.0
    ('Gateway', '3232235521'),     -- 192.168.0.1
    ('OEMPassword', 'OEM'),
    ('EngineerPassword', 'ENG');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '1');
-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('AppVersionInfo', '', 1, '0+'),
    ('BootVersionInfo', '', 1, '0+'), ('AppBuildInfo', '', 1, '0+'), ('SerialNum', '', 1, '0+'), ('AppPartNum', '', 1, '0+');

-- Run when a settings file opens (BaseDomain -> SettingsCollection.ProcessSpecialOperations): the text settings
-- whose commas are removed.
INSERT INTO DataFileUpdate (SettingName, Data, Operation, OldVersion) VALUES ('UnitNameData', '', 'COMMACHECK', -1);

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EthernetView', '', 1, 4, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('EthernetView', 'Ethernet', 'GroupBox', 0, 'IP Settings', -1, 'M'),
    ('EthernetView', 'Ethernet.UseDHCP', 'CheckBox', 1, 'Use DHCP', 13, 'M'),
    ('EthernetView', 'Ethernet.IPLabel', 'Label', 2, 'IP Address', 11, 'M'),
    ('EthernetView', 'Ethernet.IP', 'IpAddressControl', 3, 'IP Address', 11, 'M'),
    ('EthernetView', 'Ethernet.SubnetLabel', 'Label', 4, 'Subnet Mask', 12, 'M'),
    ('EthernetView', 'Ethernet.Subnet', 'IpAddressControl', 5, 'Subnet Mask', 12, 'M'),
    ('EthernetView', 'Ethernet.GatewayLabel', 'Label', 6, 'Default Gateway', 10, 'M'),
    ('EthernetView', 'Ethernet.Gateway', 'IpAddressControl', 7, 'Default Gateway', 10, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1', 'General Settings', 14, '', ''),
    ('1.1', 'Device Info', 15, 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Device Security Setup', 16, 'SecurityViewGen1', 'SecurityController'),
    ('1.3', 'IP Settings', -1, 'EthernetView', 'EthernetController');
