-- A small device database with the logic tables the first logic library generation reads (built into a SQLite file by the test build).
CREATE TABLE LogicViews (ID INTEGER PRIMARY KEY, ViewIDNumber INTEGER, DisplayOrderID INTEGER, ViewName TEXT, ViewNameID INTEGER, ViewDescription TEXT, ViewDescriptionID INTEGER, ViewType INTEGER, UserChangeableName TEXT);
INSERT INTO LogicViews VALUES (1, 0, 1, 'Main Logic', -1, 'Main logic page', -1, 0, 'True');
INSERT INTO LogicViews VALUES (2, 1, 2, 'Page 2', -1, 'Second logic page', -1, 0, 'True');
INSERT INTO LogicViews VALUES (3, 2, 3, 'Physical Outputs', -1, 'Physical outputs', -1, 1, 'False');

CREATE TABLE LogicInputsOutputs (ID INTEGER PRIMARY KEY, TreeAddress TEXT, TreeNodeName TEXT, TreeNodeNameID INTEGER, PointName TEXT, EmbeddedPointName TEXT, GoObjectName TEXT, BinaryPointIndex INTEGER, Description TEXT, DescriptionID INTEGER, IsLogicVariable TEXT, LogicPLCCodeCCRange TEXT, ApplicationField TEXT, UserChangeableDescription TEXT DEFAULT 'False', SettingName TEXT DEFAULT '', IsComboBoxString TEXT DEFAULT 'False');
INSERT INTO LogicInputsOutputs VALUES (1, '01', 'Inputs', -1, 'INPUTS', 'INPUTS', 'NA', -1, 'Inputs', -1, 'False', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (2, '0101', 'IN1', -1, 'IN1', 'IN1', 'PhysicalInput', 10, 'Input 1', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (3, '0102', 'IN2', -1, 'IN2', 'IN2', 'PhysicalInput', 11, 'Input 2', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (4, '0103', 'IN3', -1, 'IN3', 'IN3', 'PhysicalInput', 12, 'Input 3', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (9, '04', 'Outputs', -1, 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'Outputs', -1, 'False', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (10, '0401', 'OUT1', -1, 'OUT1', 'OUT1', 'PhysicalOutput', 20, 'Output 1', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (11, '0402', 'OUT2', -1, 'OUT2', 'OUT2', 'PhysicalOutput', 21, 'Output 2', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (5, '02', 'Alarms', -1, 'ALARMS', 'ALARMS', 'NA', -1, 'Alarms', -1, 'False', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (6, '0201', 'ALMLGC', -1, 'ALMLGC', 'ALMLGC', 'Alarm', 40, 'Logic alarm', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (7, '0202', 'PALMLGC', -1, 'PALMLGC', 'PALMLGC', 'PreAlarm', 41, 'Logic pre-alarm', -1, 'True', '0+', '', 'False', '', 'False');
INSERT INTO LogicInputsOutputs VALUES (8, '03', 'Fixed', -1, 'OFFPAGE', 'OFFPAGE', 'NA', -1, 'Off page', -1, 'True', '0+', '', 'False', '', 'False');

CREATE TABLE LogicElementDefinitions (ID INTEGER PRIMARY KEY, ElementName TEXT, Version INTEGER, PointName TEXT, EmbeddedPointName TEXT, PointType INTEGER, PointPosition INTEGER, PointDisplayName TEXT, PointDisplayNameID INTEGER, Description TEXT, DescriptionID INTEGER, BinaryPointIndex INTEGER, HasGoPort TEXT, LogicPLCCodeCCRange TEXT, ApplicationField TEXT, CompileOrder INTEGER, SettingName TEXT, UserChangeableDescription TEXT, IsComboBoxString TEXT);
CREATE TABLE LogicElements (ID INTEGER PRIMARY KEY, ElementName TEXT, Version INTEGER, ViewIDField TEXT, PalettePosition INTEGER, LogicPLCCodeCCRange TEXT, ApplicationField TEXT, Description TEXT, DescriptionID INTEGER, UserChangeableDescription TEXT, SettingName TEXT, MaxInOutPositions INTEGER, IsComboBoxString TEXT, PointName TEXT, PointPosition INTEGER);
CREATE TABLE LogicElementsTreeList (ID INTEGER PRIMARY KEY, TreeAddress TEXT, TreeNodeName TEXT, TreeNodeNameID INTEGER, ElementName TEXT, Version INTEGER);

CREATE TABLE LogicComponents (ID INTEGER PRIMARY KEY, Component TEXT, ClassName TEXT, LogicPLCCodeCCRange TEXT);
INSERT INTO LogicComponents VALUES (1, 'AND Gate', 'AndGate', '0+');
INSERT INTO LogicComponents VALUES (2, 'OR Gate', 'OrGate', '0+');
INSERT INTO LogicComponents VALUES (3, 'NOT Gate', 'NotGate', '0+');
INSERT INTO LogicComponents VALUES (4, 'XOR Gate', 'XOrGate', '0+');
INSERT INTO LogicComponents VALUES (5, 'NAND Gate', 'NAndGate', '0+');
INSERT INTO LogicComponents VALUES (6, 'NOR Gate', 'NOrGate', '0+');
INSERT INTO LogicComponents VALUES (7, 'XNOR Gate', 'XNorGate', '0+');
INSERT INTO LogicComponents VALUES (8, 'Set Priority Latch', 'SetPriorityLatch', '0+');
INSERT INTO LogicComponents VALUES (9, 'Reset Priority Latch', 'ResetPriorityLatch', '0+');
INSERT INTO LogicComponents VALUES (10, 'Rising Edge', 'RisingEdge', '0+');
INSERT INTO LogicComponents VALUES (11, 'Falling Edge', 'FallingEdge', '0+');
INSERT INTO LogicComponents VALUES (12, 'Pick Up Timer', 'PickUpTimer', '0+');
INSERT INTO LogicComponents VALUES (13, 'Drop Out Timer', 'DropOutTimer', '0+');

CREATE TABLE LogicSetupData (ID INTEGER PRIMARY KEY, PropertyName TEXT, PropertyData TEXT, LogicPLCCodeCCRange TEXT);
INSERT INTO LogicSetupData VALUES (1, 'FeedbackStartingBPI', '200', '0+');
INSERT INTO LogicSetupData VALUES (2, 'LogicCountersAvailable', '8', '0+');
INSERT INTO LogicSetupData VALUES (3, 'LogicLatchesAvailable', '8', '0+');
INSERT INTO LogicSetupData VALUES (4, 'LogicTimersAvailable', '8', '0+');
INSERT INTO LogicSetupData VALUES (5, 'MaxFeedbackAllowed', '16', '0+');
INSERT INTO LogicSetupData VALUES (6, 'MaxGatesAllowedPerDiagram', '100', '0+');
INSERT INTO LogicSetupData VALUES (7, 'MaxGatesAllowedPerPLLevel', '50', '0+');
INSERT INTO LogicSetupData VALUES (8, 'MaxPointsAllowedPerPLLevel', '100', '0+');
INSERT INTO LogicSetupData VALUES (9, 'MaxPLLevelAllowed', '8', '0+');
INSERT INTO LogicSetupData VALUES (10, 'MultiPortGateMaxInputLimit', '8', '0+');
INSERT INTO LogicSetupData VALUES (11, 'OffPageIOEnabled', 'True', '0+');
INSERT INTO LogicSetupData VALUES (12, 'OverallNodeCountLimit', '200', '0+');
INSERT INTO LogicSetupData VALUES (13, 'ToggleLatchesAvailable', '0', '0+');

CREATE TABLE LogicUserSettings (ID INTEGER PRIMARY KEY, LogicStringID TEXT, UserSettingName TEXT, IsComboBoxString TEXT);
CREATE TABLE LogicHardwareOutputs (ID INTEGER PRIMARY KEY, OutputName TEXT, OutputType TEXT, OutputContacts TEXT);
INSERT INTO LogicHardwareOutputs VALUES (1, 'OUT1', '0', '1');
INSERT INTO LogicHardwareOutputs VALUES (2, 'OUT2', '0', '1');
