-- Template of a settings (.bstx), logic library (.bslx) and window workspace (.bswx) file:
-- the five empty tables DataFile writes and reads. The build turns this text into the
-- SQLite file blankdatafile.dat, embedded in the assembly.
CREATE TABLE Settings (SettingName nvarchar(255) NOT NULL PRIMARY KEY, Data ntext);
CREATE TABLE LogicData (GroupNumber int NOT NULL PRIMARY KEY, PLCCode ntext, PLCCodeValid bit,
    PLCCodeCCValue int, PLCCodeApplicationOption nvarchar(255), ErrorMessageID int, LogicPicFile image);
CREATE TABLE FileDetails (ID int NOT NULL PRIMARY KEY, DeviceType nvarchar(255), FilePassword nvarchar(255),
    AdditionalInfo ntext, FileComments ntext);
CREATE TABLE VersionInfo (ID int NOT NULL PRIMARY KEY, DataVersion nvarchar(50), CreatedWithBETA bit);
CREATE TABLE FileHistory (UserName nvarchar(255), PCName nvarchar(255), DateNTime nvarchar(50), Remarks nvarchar(255));
