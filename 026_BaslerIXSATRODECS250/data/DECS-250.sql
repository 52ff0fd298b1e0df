-- Device database of the DECS-250 plug-in (ProgramData.DATABASE_FILENAME = DECS-250.dat).
-- The build runs this text through sqlite3 into bin/Data/DECS-250.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in 010_BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

