' Checks the settings-file converter end to end. Each test writes an old-format database with
' JetFile into its own temporary folder. It then either runs the converter program as a separate
' process or opens the file through DataFile, and reads the result with the new-format reader. The
' constructor creates the folder and Dispose deletes it with everything in it. The converter
' executable is looked for in the test assembly's folder, and that same folder is what the opening
' test passes to DataFile.
Imports System.IO

''' <summary>
''' Old-format (Access) data files turned into new ones by the converter program, and read back by
''' the new-format reader (BaslerIXSATRODataLibrary DataFile).
''' </summary>
Public Class ConverterTests
    Implements IDisposable

    ''' <summary>
    ''' The test assembly's folder: the converter executable is looked for here, and the opening
    ''' test passes it to DataFile.
    ''' </summary>
    Private Shared ReadOnly BinFolder As String = Path.GetDirectoryName(GetType(ConverterTests).Assembly.Location)
    ''' <summary>
    ''' xUnit makes one class instance per test, so each test gets its own folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "ConverterTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>An old-format settings file of a DECS-150 with two settings, one logic group and one history entry.</summary>
    Private Function WriteOldSettingsFile(name As String) As String
        ' As JetFile.Table describes, a column name ending in # is stored as a Long, and the other
        ' columns here are text.
        Dim tables As New List(Of JetFile.Table)
        Dim version As New JetFile.Table With {.Name = "VersionInfo", .Columns = {"ID#", "DataVersion", "CreatedWithBETA#"}}
        version.Rows.Add(New Object() {1, "VER=5", 0})
        tables.Add(version)
        Dim details As New JetFile.Table With {.Name = "FileDetails", .Columns = {"ID#", "DeviceType", "FilePassword", "AdditionalInfo", "FileComments"}}
        ' DeviceType pairs the model with the file kind; the comment feeder 3 is read back by the
        ' first test.
        details.Rows.Add(New Object() {1, "DECS-150:Settings File", "NA", Nothing, "feeder 3"})
        tables.Add(details)
        Dim settings As New JetFile.Table With {.Name = "Settings", .Columns = {"SettingName", "Data"}}
        settings.Rows.Add(New Object() {"AppVersionList", "3"})
        settings.Rows.Add(New Object() {"StyleNumber", "DECS150-A1"})
        tables.Add(settings)
        ' The PLCCodeValid value 1 is expected back as True from the new reader.
        Dim logic As New JetFile.Table With {.Name = "LogicData", .Columns = {"GroupNumber#", "PLCCode", "PLCCodeValid#", "PLCCodeCCValue#", "ErrorMessageID#"}}
        logic.Rows.Add(New Object() {0, "AND1=IN1*IN2", 1, 3, 0})
        tables.Add(logic)
        Dim history As New JetFile.Table With {.Name = "FileHistory", .Columns = {"UserName", "PCName", "DateNTime", "Remarks"}}
        history.Rows.Add(New Object() {"ann", "BENCH1", "2010-01-02 03:04:05", "System - New Settings File Created."})
        tables.Add(history)
        Dim fileName As String = Path.Combine(_folder, name)
        JetFile.Write(fileName, tables)
        Return fileName
    End Function

    Private Shared Function RunConverter(ParamArray args As String()) As Integer
        ' Each argument is wrapped in double quotes so a path with spaces stays one argument: a
        ' b.bst and c.bstx give "a b.bst" "c.bstx".
        Dim info As New ProcessStartInfo(Path.Combine(BinFolder, "SettingsFileConverter_CLI.exe"), String.Join(" ", args.Select(Function(a) """" & a & """"))) _
            With {.UseShellExecute = False}
        Using converter As Process = Process.Start(info)
            ' A run longer than a minute fails the test; otherwise the exit code is returned, 0
            ' for success and 1 for the failures tested below.
            Assert.True(converter.WaitForExit(60000))
            Return converter.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub CommandLine_ConvertsOldFile_NewReaderSeesItsSettings()
        Dim oldFile As String = WriteOldSettingsFile("feeder.bst")
        Dim newFile As String = Path.Combine(_folder, "feeder.bstx")

        ' After exit code 0, the new file must open as Settings for the DECS-150.
        Assert.Equal(0, RunConverter(oldFile, newFile))

        Dim dataFile As New DataFile
        Assert.True(dataFile.OpenDataFile(newFile, DataFileInfo.DataFileDataType.Settings, "DECS-150", "", Nothing), dataFile.ErrorMessage)
        Assert.Equal("VER=5", dataFile.DataVersion)
        With dataFile.SettingsFileData
            ' The two settings are AppVersionList and StyleNumber.
            Assert.Equal(2, .Settings.Count)
            Assert.Equal("DECS150-A1", .Settings.GetSetting("StyleNumber"))
            Assert.Equal("AND1=IN1*IN2", .LogicData(0).PLCCode)
            Assert.True(.LogicData(0).PLCCodeValid)
            Assert.Equal("feeder 3", .SettingsFileInfo.FileComments)
            Assert.Equal("ann", .SettingsFileInfo.FileHistory.Item(0).UserName)
        End With
    End Sub

    <Fact>
    Public Sub CommandLine_WithoutOldDataFile_FailsAndWritesNothing()
        Dim notAFile As String = Path.Combine(_folder, "notes.bst")
        File.WriteAllText(notAFile, "not a database")
        Dim newFile As String = Path.Combine(_folder, "notes.bstx")

        ' Three calls must fail with exit code 1: a text file that is not a database, a file that
        ' does not exist, and an old file with no output path.
        Assert.Equal(1, RunConverter(notAFile, newFile))
        Assert.Equal(1, RunConverter(Path.Combine(_folder, "missing.bst"), newFile))
        Assert.Equal(1, RunConverter(notAFile))
        ' None of these calls may create the output file.
        Assert.False(File.Exists(newFile))
    End Sub

    <Fact>
    Public Sub OpeningOldFile_ConvertsIt_AndSaveWritesNewFormatBeside()
        Dim oldFile As String = WriteOldSettingsFile("feeder.bst")

        Dim dataFile As New DataFile
        ' Opened with the converter's folder given, the old-format file is converted on opening
        ' and flagged as OldFileFormat.
        Assert.True(dataFile.OpenDataFile(oldFile, DataFileInfo.DataFileDataType.SettingsFile, "DECS-150", BinFolder, Nothing), dataFile.ErrorMessage)
        Assert.True(dataFile.SettingsFileData.SettingsFileInfo.OldFileFormat)
        ' Saving with the last argument True is expected to write the new format beside the old
        ' file, as feeder.bstx.
        Assert.True(dataFile.SaveDataFile(dataFile.SettingsFileData, dataFile.DataVersion, DataFileInfo.DataFileDataType.SettingsFile, True), dataFile.ErrorMessage)

        Dim reopened As New DataFile
        Assert.True(reopened.OpenDataFile(Path.Combine(_folder, "feeder.bstx"), DataFileInfo.DataFileDataType.SettingsFile, "DECS-150", "", Nothing), reopened.ErrorMessage)
        ' The reopened file keeps the old file's AppVersionList value of 3.
        Assert.Equal("3", reopened.SettingsFileData.Settings.GetSetting("AppVersionList"))
    End Sub
End Class
