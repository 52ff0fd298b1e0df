' Writes a settings file into a temporary folder through DataFile, then opens it again with new
' DataFile instances to check what comes back and when opening is refused. Every test starts from
' SaveSettingsFile, which fills a SettingsFileData, sets up the save path and saves with the
' version text VER=3. Each open passes the expected data type and device name, and a password
' where one is needed. The tests read ErrorType and ErrorMessage to see why an open failed.
Imports System.IO

''' <summary>
''' Settings files through DataFile: save, open again, and the checks made on open.
''' </summary>
Public Class DataFileTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID gives each test instance its own folder, and the test framework makes a new
    ''' instance for each test; Dispose deletes the folder together with everything written into it.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "DataFileTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>A settings file for the device as a user builds it: new file, settings, logic, saved once.</summary>
    Private Function SaveSettingsFile(name As String, deviceName As String, Optional password As String = Nothing) As String
        ' Three settings and one logic entry with a three-byte picture; the reopen test counts on
        ' exactly these values.
        Dim data As New SettingsFileData
        data.Settings.Add("AppVersionList", "3")
        data.Settings.Add("StyleNumber", "DECS150-A1")
        data.Settings.Add("Pickup", "1,5")
        data.LogicData.Add(0, "AND1=IN1*IN2", True, 3, "*", 0)
        data.LogicData(0).LogicPicFile = New Byte() {1, 2, 3}
        data.SettingsFileInfo.DeviceName = deviceName
        data.SettingsFileInfo.FileComments = "bench unit"
        ' The file is protected only when a password is passed, so a call without one writes an
        ' unprotected file.
        If password IsNot Nothing Then data.SettingsFileInfo.SetFilePassword(password)
        Dim fileName As String = Path.Combine(_folder, name)
        ' The save path is set on the file info before saving, because SaveDataFile is given the
        ' data and the version text but no file name.
        data.SettingsFileInfo.SetupSaveFile(fileName, False)
        Dim dataFile As New DataFile
        ' The error message is the assertion text, so a failed save reports the reason.
        Assert.True(dataFile.SaveDataFile(data, "VER=3", DataFileInfo.DataFileDataType.SettingsFile, True), dataFile.ErrorMessage)
        Return fileName
    End Function

    <Fact>
    Public Sub SavedSettingsFile_OpensWithItsSettingsLogicAndHistory()
        Dim fileName As String = SaveSettingsFile("unit.bstx", "DECS-150")

        Dim dataFile As New DataFile
        ' The file was saved as SettingsFile but is opened asking for the Settings data type, and
        ' it still opens. The device name matches the saved one.
        Assert.True(dataFile.OpenDataFile(fileName, DataFileInfo.DataFileDataType.Settings, "DECS-150", "", Nothing), dataFile.ErrorMessage)

        Dim data As SettingsFileData = dataFile.SettingsFileData
        ' The count is three, not four: the value saved under AppVersionList comes back under
        ' PrevVersionList.
        Assert.Equal(3, data.Settings.Count)
        Assert.Equal("DECS150-A1", data.Settings.GetSetting("StyleNumber"))
        Assert.Equal("1,5", data.Settings.GetSetting("Pickup"))
        Assert.Equal("3", data.Settings.GetSetting("PrevVersionList"))
        Assert.Equal("AND1=IN1*IN2", data.LogicData(0).PLCCode)
        Assert.Equal(New Byte() {1, 2, 3}, data.LogicData(0).LogicPicFile)
        Assert.Equal("VER=3", dataFile.DataVersion)
        With data.SettingsFileInfo
            Assert.Equal("DECS-150", .DeviceName)
            Assert.Equal(DataFileInfo.DataFileDataType.SettingsFile, .DataFileType)
            Assert.Equal("bench unit", .FileComments)
            Assert.False(.PasswordSet)
            ' The last history entry is the one the save added.
            Assert.Equal("Settings file was saved", .FileHistory.Item(.FileHistory.Count - 1).Remarks)
        End With
    End Sub

    <Fact>
    Public Sub PasswordProtectedFile_OpensOnlyWithItsPassword()
        Dim fileName As String = SaveSettingsFile("locked.bstx", "DECS-150", "Secret1")

        Dim wrong As New DataFile
        ' This password differs from the saved one only in letter case and is refused with a
        ' password error, so the comparison is case-sensitive.
        Assert.False(wrong.OpenDataFile(fileName, DataFileInfo.DataFileDataType.SettingsFile, "DECS-150", "", "secret1"))
        Assert.Equal(DataFile.DataFileErrorType.PasswordError, wrong.ErrorType)

        Dim right As New DataFile
        Assert.True(right.OpenDataFile(fileName, DataFileInfo.DataFileDataType.SettingsFile, "DECS-150", "", "Secret1"), right.ErrorMessage)
        Assert.True(right.SettingsFileData.SettingsFileInfo.PasswordSet)
    End Sub

    <Fact>
    Public Sub FileOfAnotherDeviceOrType_IsRefused()
        Dim fileName As String = SaveSettingsFile("other.bstx", "PCS-250")

        Dim otherDevice As New DataFile
        ' The file names its own device while the caller expects another. The open fails with a
        ' file-type error, and the message names the file's device.
        Assert.False(otherDevice.OpenDataFile(fileName, DataFileInfo.DataFileDataType.SettingsFile, "DECS-150", "", Nothing))
        Assert.Equal(DataFile.DataFileErrorType.FileTypeError, otherDevice.ErrorType)
        Assert.Contains("PCS-250", otherDevice.ErrorMessage)

        Dim otherType As New DataFile
        ' Here the device name matches but the expected data type does not, and the same error
        ' type results.
        Assert.False(otherType.OpenDataFile(fileName, DataFileInfo.DataFileDataType.LogicLibrary, "PCS-250", "", Nothing))
        Assert.Equal(DataFile.DataFileErrorType.FileTypeError, otherType.ErrorType)
    End Sub

    <Fact>
    Public Sub FileMadeByNewerProgram_NeedsNewerProgram()
        Dim fileName As String = SaveSettingsFile("newer.bstx", "DECS-150")
        Dim dataFile As New DataFile
        ' Opened with only the file name and the expected type.
        Assert.True(dataFile.OpenDataFile(fileName, DataFileInfo.DataFileDataType.SettingsFile), dataFile.ErrorMessage)

        ' The file carries VER=3, so a program at VER=2 is told it needs a newer program, and a
        ' program at VER=3 gets OK.
        Assert.Equal(DataFile.DataFileStatus.NeedsNewerIXSATRO, dataFile.CheckSettingsFileVersion("VER=2", "", True))
        Assert.Equal(DataFile.DataFileStatus.OK, dataFile.CheckSettingsFileVersion("VER=3", "", True))
    End Sub
End Class
