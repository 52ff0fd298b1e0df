-- Device database of the Load Share Module plug-in (ProgramData.DATABASE_FILENAME = LoadShareModule.dat).
-- The build runs this text through sqlite3 into bin/Data/LoadShareModule.dat (see the vbproj), which the
-- plug-in reads through the SQL CE stand-in. Pattern, table by table: /tmp/team/DB_PATTERN.md.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- ===================================================================================================
-- Schema: the tables the shared libraries read at start, new file, open, download, upload (the same in
-- every plug-in). A table may be empty, but it must exist: the readers do not check for it.
-- ===================================================================================================

-- 010 ScreenObjectCollection.LoadScreenObjects. ObjectID = view name cut or padded with "_" to 15
-- characters + view name suffix + ":" + control name (010 ScreenUtils.GetObjectID); a setting no screen
-- shows has its setting name as ObjectID. ObjectType: 0 HelpMessageOnly (a key only), 1 ProgramSetting (kept
-- in the file, never sent), 2 GlobalDeviceSetting (downloaded and uploaded), 3 GroupDeviceSetting, 4
-- SecuritySetting (passwords), 5 ProgramRTSetting. Access levels (028 ISecurity.AccessLevels): 0 none, 1 read,
-- 6 OEM, 7 engineer; write access 0 = never written. Orders of 32767 = no order. CCField like "0+".
-- A DescriptionID >= 0 takes the text from the plug-in's DatabaseStrings.GetMLString.
CREATE TABLE ObjectDefinitions (
    ObjectID TEXT NOT NULL PRIMARY KEY, ObjectType INTEGER NOT NULL, SettingName TEXT NOT NULL,
    SettingKey TEXT NOT NULL, ElementAttribute TEXT NOT NULL,
    HelpAreaShortDescription TEXT NOT NULL DEFAULT '', HelpAreaShortDescriptionID INTEGER NOT NULL DEFAULT -1,
    HelpFileID INTEGER NOT NULL DEFAULT 0, ControlSpecificData TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    FullDescription TEXT NOT NULL DEFAULT '', FullDescriptionID INTEGER NOT NULL DEFAULT -1,
    ReadAccess INTEGER NOT NULL DEFAULT 1, WriteAccess INTEGER NOT NULL DEFAULT 0, CCField TEXT NOT NULL DEFAULT '0+',
    DownloadOrder INTEGER NOT NULL DEFAULT 32767, UploadOrder INTEGER NOT NULL DEFAULT 32767,
    PrintSetting bit NOT NULL DEFAULT 1, ListMapping TEXT NOT NULL DEFAULT '', SelectedListMapping TEXT NOT NULL DEFAULT '');
-- 010 CompatibilityObjectCollection: an old control ID answered by another object ID.
CREATE TABLE ObjectCompatibility (ControlID TEXT NOT NULL, ObjectID TEXT NOT NULL);
-- Names (Units.Abbreviation) -> English text, or EnglishStringID >= 0 for DatabaseStrings.
CREATE TABLE Strings (Name TEXT NOT NULL, English TEXT NOT NULL, EnglishStringID INTEGER NOT NULL DEFAULT -1);
-- ElementAttributes.DataType names -> 027 DeviceDataType values (the wire format of a key's value).
CREATE TABLE Types (Name TEXT NOT NULL, EnumValue INTEGER NOT NULL);
CREATE TABLE ConfigOptions (Name TEXT NOT NULL);
CREATE TABLE DisplayFormats (Name TEXT NOT NULL, Description TEXT NOT NULL, PlatformEncoding TEXT NOT NULL);
CREATE TABLE ConversionFactors (Name TEXT NOT NULL, Description TEXT NOT NULL, ANumerator TEXT NOT NULL,
    ADenominator TEXT NOT NULL, BNumerator TEXT NOT NULL, BDenominator TEXT NOT NULL);
CREATE TABLE Units (Name TEXT NOT NULL, Abbreviation TEXT NOT NULL, UnitBase TEXT NOT NULL, Conversion TEXT NOT NULL DEFAULT '');
CREATE TABLE DisplayRangeAttributes ("Group" TEXT NOT NULL, Name TEXT NOT NULL, MinimumValue TEXT NOT NULL,
    MinimumInclusive bit NOT NULL, MaximumValue TEXT NOT NULL, MaximumInclusive bit NOT NULL, OutOfRange bit NOT NULL,
    DisplayFormats TEXT NOT NULL, IxsatroEncoding TEXT NOT NULL, Unit TEXT NOT NULL DEFAULT '');
-- A setting's type, range and unit: ObjectDefinitions.ElementAttribute names a Group (every group named
-- there needs a row, or the screen shows "ElementAttribute could not be found").
CREATE TABLE ElementAttributes ("Group" TEXT NOT NULL, Name TEXT NOT NULL, DataType TEXT NOT NULL,
    ConfigurationMembership TEXT NOT NULL DEFAULT '', Minimum TEXT NOT NULL DEFAULT '', Maximum TEXT NOT NULL DEFAULT '',
    Increment TEXT NOT NULL DEFAULT '', ZeroDisable bit NOT NULL DEFAULT 0, CCField TEXT NOT NULL DEFAULT '0+',
    DisplayRangeAttribute TEXT NOT NULL DEFAULT '', Unit TEXT NOT NULL DEFAULT '');
-- Combo lists: ObjectDefinitions.ListMapping names a list; EnumValue is the stored value, Description the text.
CREATE TABLE ListMapping (Name TEXT NOT NULL, SortOrder INTEGER NOT NULL, Abbreviation TEXT NOT NULL DEFAULT '',
    EnumValue TEXT NOT NULL, Description TEXT NOT NULL, DescriptionID INTEGER NOT NULL DEFAULT -1, CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE UserSettingNames (SettingName TEXT NOT NULL, UserSettingName TEXT NOT NULL, UserSettingNameID INTEGER NOT NULL DEFAULT -1);
-- 028 ErrorCodeCollection: the codes of a device's error replies.
CREATE TABLE ErrorCodes (Code INTEGER NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL);
-- 007 SettingsCollection: the settings of a new file (every setting a screen or rule reads) and their defaults.
CREATE TABLE DefaultSettings (SettingName TEXT NOT NULL PRIMARY KEY, Data TEXT NOT NULL);
CREATE TABLE DefaultRTSettings (SettingName TEXT NOT NULL PRIMARY KEY, Data TEXT NOT NULL,
    CustomReadItem bit NOT NULL DEFAULT 0, CustomReadCCRange TEXT NOT NULL DEFAULT '');
CREATE TABLE DefaultLogicData (GroupNumber INTEGER NOT NULL, PLCCode TEXT NOT NULL, PLCCodeCCValue INTEGER NOT NULL,
    PLCCodeApplicationOption TEXT NOT NULL DEFAULT '', LogicPicFile BLOB);
-- Settings-file upgrades: Operation ADD | REMOVE | RENAME | COMMACHECK, OldVersion the file version it applies from.
CREATE TABLE DataFileUpdate (SettingName TEXT NOT NULL, Data TEXT NOT NULL DEFAULT '', Operation TEXT NOT NULL, OldVersion INTEGER NOT NULL);
-- 009 AutoGen: generated screens (a tree ViewName found here opens a generated view). ControlName
-- "Container.Control" places a control in a container; ControlTextID >= 0 takes DatabaseStrings text;
-- ControlLength XS|S|M|L|XL; Properties "name=value, ...".
CREATE TABLE AutoGenViews (ViewName TEXT NOT NULL PRIMARY KEY, ViewStyle TEXT NOT NULL DEFAULT '', X_Max INTEGER NOT NULL,
    Y_Max INTEGER NOT NULL, IsHorizontalAlignment bit NOT NULL DEFAULT 0, Properties TEXT NOT NULL DEFAULT '');
CREATE TABLE AutoGenControls (ViewName TEXT NOT NULL, ControlName TEXT NOT NULL, ControlType TEXT NOT NULL,
    Taborder INTEGER NOT NULL, ControlText TEXT NOT NULL DEFAULT '', ControlTextID INTEGER NOT NULL DEFAULT -1,
    ControlLength TEXT NOT NULL DEFAULT 'M', Properties TEXT NOT NULL DEFAULT '');
CREATE TABLE ResizingRules (ViewName TEXT NOT NULL, RuleOrder INTEGER NOT NULL, RuleName TEXT NOT NULL,
    ControlNames TEXT NOT NULL, DependentControlName TEXT NOT NULL DEFAULT '', GapSize INTEGER NOT NULL DEFAULT 0);
CREATE TABLE AutoGenRules (ControllerName TEXT NOT NULL, RuleOrder INTEGER NOT NULL, TriggerName TEXT NOT NULL,
    TriggerValues TEXT NOT NULL DEFAULT '', Action TEXT NOT NULL, ActionValues TEXT NOT NULL DEFAULT '', ActionNames TEXT NOT NULL DEFAULT '');
CREATE TABLE AutoGenComposites (CompositeName TEXT NOT NULL, X_Max INTEGER NOT NULL, Y_Max INTEGER NOT NULL,
    IsHorizontalAlignment bit NOT NULL DEFAULT 0, IsResizing bit NOT NULL DEFAULT 0, IsPanel bit NOT NULL DEFAULT 0);
CREATE TABLE AutoGenCompositeControls (CompositeName TEXT NOT NULL, ControlName TEXT NOT NULL, ControlType TEXT NOT NULL,
    TabOrder INTEGER NOT NULL, ControlText TEXT NOT NULL DEFAULT '', ControlTextID INTEGER NOT NULL DEFAULT -1,
    ControlLength TEXT NOT NULL DEFAULT 'M', Properties TEXT NOT NULL DEFAULT '');
CREATE TABLE AutoGenMeterGrids (MeterGridName TEXT NOT NULL, ColumnNames TEXT NOT NULL, ColumnNamesID INTEGER NOT NULL DEFAULT -1,
    RowNames TEXT NOT NULL, RowNamesID INTEGER NOT NULL DEFAULT -1, ColumnLengths TEXT NOT NULL, ControlNameSuffix TEXT NOT NULL DEFAULT '');
-- 010 TreeViewCollection: the settings explorer (MeteringTreeView, same columns, for devices with metering).
-- TreeAddress is a dotted path ("1", "1.2"); a node without ViewName is a folder. TreeNodeNameID >= 0 takes
-- DatabaseStrings text. ViewName/ControllerName: class names in the plug-in, else in 017 ScreenLibrary, or an
-- AutoGenViews name; the controller is the plug-in's, else ScreenLibrary's, else a plain BaseSettingsController.
CREATE TABLE SettingsTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);

-- ===================================================================================================
-- Rows: the Load Share Module
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment) VALUES
    ('Text', 'Text', 'String', '', '', ''),
    ('Password', 'Password', 'String', '', '', ''),
    ('IPAddress', 'IPAddress', 'IPAddress', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1'),
    ('Command', 'Command', 'Byte', '0', '255', '1'),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AppVersionList', 0, '1', '1.00.03'),
    ('AppVersionListTestMode', 0, '1', '1.00.03.00.01');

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
    -- The file's application version (CC), a program setting shown by both version lists
    ('DeviceInfoView_:uiAppVerList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 6, 1, 1, 'AppVersionList', 1),
    ('DeviceInfoView_:uiAppVerListTestMode', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 6, 1, 1, 'AppVersionListTestMode', 0),
    -- IP settings (generated view EthernetView, 017 EthernetController; also Comm > Configure Ethernet)
    ('EthernetView___:UseDHCP', 2, 'UseDHCP', '2147549203', 'OnOff', 'Use DHCP', 13, 1, 6, '', 1),
    ('EthernetView___:IP', 2, 'IPAddress', '2147549200', 'IPAddress', 'IP Address', 11, 1, 6, '', 1),
    ('EthernetView___:Subnet', 2, 'SubnetMask', '2147549202', 'IPAddress', 'Subnet Mask', 12, 1, 6, '', 1),
    ('EthernetView___:Gateway', 2, 'Gateway', '2147549201', 'IPAddress', 'Default Gateway', 10, 1, 6, '', 1),
    -- Security (AppSecurity, SecurityController): the passwords, readable and writable at their own level
    ('OEMPassword', 4, 'OEMPassword', '2147483656', 'Password', 'OEM Password', -1, 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '2147483655', 'Password', 'Engineer Password', -1, 7, 7, '', 0),
    -- Command keys (010 CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', -1, 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', -1, 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', -1, 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', -1, 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', -1, 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', -1, 0, 1, '', 0),
    ('Reboot', 0, 'Reboot', '2147549187', 'Command', 'Reboot', -1, 0, 1, '', 0);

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
    ('UseDHCP', '0'),
    ('IPAddress', '192.168.0.250'),
    ('SubnetMask', '255.255.255.0'),
    ('Gateway', '192.168.0.1'),
    ('OEMPassword', 'OEM'),
    ('EngineerPassword', 'ENG');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '1');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EthernetView', '', 1, 4, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('EthernetView', 'Ethernet', 'GroupBox', 0, 'IP Settings', -1, 'M'),
    ('EthernetView', 'Ethernet.UseDHCP', 'CheckBox', 1, 'Use DHCP', 13, 'M'),
    ('EthernetView', 'Ethernet.IP', 'IpAddressControl', 2, 'IP Address', 11, 'M'),
    ('EthernetView', 'Ethernet.Subnet', 'IpAddressControl', 3, 'Subnet Mask', 12, 'M'),
    ('EthernetView', 'Ethernet.Gateway', 'IpAddressControl', 4, 'Default Gateway', 10, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1', 'General Settings', 14, '', ''),
    ('1.1', 'Device Info', 15, 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Device Security Setup', 16, 'SecurityViewGen1', 'SecurityController'),
    ('1.3', 'IP Settings', -1, 'EthernetView', 'EthernetController');
