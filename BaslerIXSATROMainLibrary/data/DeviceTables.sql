-- The tables every device database holds: the ones the shared libraries read at start, new file, open,
-- download and upload. The build (Directory.Build.targets, MakeDeviceDatabase) runs this text and then a
-- plug-in's data/<DeviceDatabase>.sql through sqlite3 into bin/Data/<DeviceDatabase>.dat.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.


-- BaslerIXSATROMainLibrary ScreenObjectCollection.LoadScreenObjects. ObjectID = view name cut or padded with "_" to 15
-- characters + view name suffix + ":" + control name (BaslerIXSATROMainLibrary ScreenUtils.GetObjectID); a setting no screen
-- shows has its setting name as ObjectID. ObjectType: 0 HelpMessageOnly (a key only), 1 ProgramSetting (kept
-- in the file, never sent), 2 GlobalDeviceSetting (downloaded and uploaded), 3 GroupDeviceSetting, 4
-- SecuritySetting (passwords), 5 ProgramRTSetting. Access levels (BaslerDeviceLibrary ISecurity.AccessLevels): 0 none, 1 read,
-- 6 OEM, 7 engineer; write access 0 = never written. Orders of 32767 = no order. CCField like "0+".
-- A DescriptionID >= 0 takes the text from the plug-in's DatabaseStrings.GetMLString. SettingDataType and the Combo*
-- columns are written by the object editor's save (BaslerIXSATROMainLibrary ObjectEditorController) and read by nothing.
CREATE TABLE ObjectDefinitions (
    ObjectID TEXT NOT NULL PRIMARY KEY, ObjectType INTEGER NOT NULL, SettingName TEXT NOT NULL,
    SettingKey TEXT NOT NULL, ElementAttribute TEXT NOT NULL,
    SettingDataType INTEGER NOT NULL DEFAULT 0, ComboProgramData TEXT NOT NULL DEFAULT '',
    ComboProgramDataID INTEGER NOT NULL DEFAULT -1, ComboDeviceData TEXT NOT NULL DEFAULT '',
    HelpAreaShortDescription TEXT NOT NULL DEFAULT '', HelpAreaShortDescriptionID INTEGER NOT NULL DEFAULT -1,
    HelpFileID INTEGER NOT NULL DEFAULT 0, ControlSpecificData TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    FullDescription TEXT NOT NULL DEFAULT '', FullDescriptionID INTEGER NOT NULL DEFAULT -1,
    ReadAccess INTEGER NOT NULL DEFAULT 1, WriteAccess INTEGER NOT NULL DEFAULT 0, CCField TEXT NOT NULL DEFAULT '0+',
    DownloadOrder INTEGER NOT NULL DEFAULT 32767, UploadOrder INTEGER NOT NULL DEFAULT 32767,
    PrintSetting bit NOT NULL DEFAULT 1, ListMapping TEXT NOT NULL DEFAULT '', SelectedListMapping TEXT NOT NULL DEFAULT '');
-- BaslerIXSATROMainLibrary CompatibilityObjectCollection: an old control ID answered by another object ID.
CREATE TABLE ObjectCompatibility (ControlID TEXT NOT NULL, ObjectID TEXT NOT NULL);
-- Names (Units.Abbreviation) -> English text, or EnglishStringID >= 0 for DatabaseStrings.
CREATE TABLE Strings (Name TEXT NOT NULL, English TEXT NOT NULL, EnglishStringID INTEGER NOT NULL DEFAULT -1);
-- ElementAttributes.DataType names -> BaslerUtilities DeviceDataType values (the wire format of a key's value).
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
    DisplayRangeAttribute TEXT NOT NULL DEFAULT '', Unit TEXT NOT NULL DEFAULT '',
    DeviceScalingFactor INTEGER NOT NULL DEFAULT 1);
-- Combo lists: ObjectDefinitions.ListMapping names a list; EnumValue is the stored value, Description the text.
CREATE TABLE ListMapping (Name TEXT NOT NULL, SortOrder INTEGER NOT NULL, Abbreviation TEXT NOT NULL DEFAULT '',
    EnumValue TEXT NOT NULL, Description TEXT NOT NULL, DescriptionID INTEGER NOT NULL DEFAULT -1, CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE UserSettingNames (SettingName TEXT NOT NULL, UserSettingName TEXT NOT NULL, UserSettingNameID INTEGER NOT NULL DEFAULT -1);
-- BaslerDeviceLibrary ErrorCodeCollection: the codes of a device's error replies.
CREATE TABLE ErrorCodes (Code INTEGER NOT NULL, Name TEXT NOT NULL, Description TEXT NOT NULL);
-- BaslerIXSATRODataLibrary SettingsCollection: the settings of a new file (every setting a screen or rule reads) and their defaults.
CREATE TABLE DefaultSettings (SettingName TEXT NOT NULL PRIMARY KEY, Data TEXT NOT NULL);
CREATE TABLE DefaultRTSettings (SettingName TEXT NOT NULL PRIMARY KEY, Data TEXT NOT NULL,
    CustomReadItem bit NOT NULL DEFAULT 0, CustomReadCCRange TEXT NOT NULL DEFAULT '');
CREATE TABLE DefaultLogicData (GroupNumber INTEGER NOT NULL, PLCCode TEXT NOT NULL, PLCCodeCCValue INTEGER NOT NULL,
    PLCCodeApplicationOption TEXT NOT NULL DEFAULT '', LogicPicFile BLOB NOT NULL DEFAULT X'');
-- Settings-file upgrades: Operation ADD | REMOVE | RENAME | COMMACHECK, OldVersion the file version it applies from.
CREATE TABLE DataFileUpdate (SettingName TEXT NOT NULL, Data TEXT NOT NULL DEFAULT '', Operation TEXT NOT NULL, OldVersion INTEGER NOT NULL);
-- BaslerIXSATROAutoGenLibrary: generated screens (a tree ViewName found here opens a generated view). ControlName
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
-- BaslerIXSATROMainLibrary TreeViewCollection: the settings explorer (MeteringTreeView, same columns, for devices with metering).
-- TreeAddress is a dotted path ("1", "1.2"); a node without ViewName is a folder. TreeNodeNameID >= 0 takes
-- DatabaseStrings text. ViewName/ControllerName: class names in the plug-in, else in BaslerIXSATROScreenLibrary, or an
-- AutoGenViews name; the controller is the plug-in's, else ScreenLibrary's, else a plain BaseSettingsController.
CREATE TABLE SettingsTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);
