' Checks that the loader's store outlives the Domain that wrote it: one Domain saves the
' settings-file entries and per-device options, and a fresh Domain pointed at the same folder
' loads them back. Each test gets its own temporary folder, made in the constructor and deleted in
' Dispose. NewDomain points CommonAppDataFolder at that folder, so two Domains in one test share a
' store while separate tests never do. Entry builds the FileInformation values that AddNew and
' GetSaveFileNameAndPath take. The last tests check how bar codes are matched when an entry is
' added or edited.
Imports System.IO
Imports System.Net

''' <summary>
''' The loader's own store (BaslerLoader.dat): the list of settings-file entries and the per-device
''' options, saved by one Domain and read back by the next, as at the program's close and start.
''' </summary>
Public Class SettingsStoreTests
    Implements IDisposable

    ''' <summary>
    ''' The "N" format gives 32 hex digits with no dashes, so each test instance gets a folder no
    ''' other test uses.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "IXSATROPlusLoaderToolTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Deletes recursively, since the store file lives inside. An IOException, such as a
            ' file still held open, is swallowed so cleanup cannot fail the test.
            Directory.Delete(_dir, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>A domain whose store is in the test's folder.</summary>
    Friend Function NewDomain() As Domain
        Return New Domain With {.CommonAppDataFolder = _dir}
    End Function

    ''' <summary>
    ''' Entries built here carry no Guid. The edits below copy the stored entry's Guid instead,
    ''' which is how Edit knows which entry it is replacing.
    ''' </summary>
    Friend Shared Function Entry(deviceType As String, barCode As String, description As String, fullPath As String, fileName As String) As SettingFiles.FileInformation
        Return New SettingFiles.FileInformation With {.DeviceType = deviceType, .BarCode = barCode, .Description = description, .FullPath = fullPath, .FileName = fileName}
    End Function

    <Fact>
    Public Sub EntryListIsKeptAcrossRuns()
        Dim app As Domain = NewDomain()
        Assert.True(app.SettingFiles.AddNew(app, Entry("Load Share Module", "LSM-001", "Gen set 1", "/data/a", "one.bstx")))
        Assert.True(app.SettingFiles.AddNew(app, Entry("Load Share Module", " LSM-002 ", "Gen set 2", "/data/b", "two.bstx")))
        Assert.True(app.SettingFiles.AddNew(app, Entry("RTD Module", "RTD-9", "Spare", "/data/c", "three.bstx")))
        ' The indexer looks entries up by bar code and returns the stored entry, with its Guid.
        Dim edited As SettingFiles.FileInformation = app.SettingFiles("LSM-001")
        Assert.True(app.SettingFiles.Edit(app, New SettingFiles.FileInformation With {
            .DeviceType = edited.DeviceType, .BarCode = edited.BarCode, .Description = "Gen set 1 (new)",
            .FullPath = "/data/a2", .FileName = "one-b.bstx", .Guid = edited.Guid}))
        app.SettingFiles.RemoveEntry("RTD-9")
        app.SaveSettings()

        ' Stored gzip'd and encrypted: neither the XML nor the gzip header shows in the file.
        Dim bytes As Byte() = File.ReadAllBytes(Path.Combine(_dir, "BaslerLoader.dat"))
        ' 0x1F 0x8B are the gzip magic bytes. The length guard keeps a store shorter than two
        ' bytes from throwing here.
        Assert.False(bytes.Length >= 2 AndAlso bytes(0) = &H1F AndAlso bytes(1) = &H8B)
        ' Decoding the raw bytes as UTF-8 lets the check look for the bar code as plain text.
        Assert.DoesNotContain("LSM-001", Text.Encoding.UTF8.GetString(bytes))

        Dim reopened As Domain = NewDomain()
        Assert.True(reopened.LoadSettings())
        ' Sorting by bar code fixes the order, since load order is not asserted; "LSM-001" sorts
        ' before "LSM-002".
        Dim files = reopened.SettingFiles.Files.OrderBy(Function(f) f.BarCode).ToList()
        Assert.Equal(2, files.Count)
        Assert.Equal({"Load Share Module", "LSM-001", "Gen set 1 (new)", "/data/a2", "one-b.bstx"},
                     {files(0).DeviceType, files(0).BarCode, files(0).Description, files(0).FullPath, files(0).FileName})
        Assert.Equal({"Load Share Module", "LSM-002", "Gen set 2", "/data/b", "two.bstx"},
                     {files(1).DeviceType, files(1).BarCode, files(1).Description, files(1).FullPath, files(1).FileName})
    End Sub

    <Fact>
    Public Sub DeviceOptionsAreKeptAcrossRuns()
        Dim app As Domain = NewDomain()
        ' Options are keyed by device type name. Every field is given a set value so the reload
        ' can compare each one.
        app.ApplicationOptions("Load Share Module") = New AppOptions.DeviceSettings With {
            .DefaultConnectionMethod = AppOptions.ConnectionMethod.Ethernet,
            .IPAddress = IPAddress.Loopback, .IPPort = 2103,
            .UploadCredentials = New AppOptions.Credentials With {.UserName = "", .Password = "SETPW"},
            .ShowWarnings = False,
            .SaveAfterUploadEnabled = True,
            .SaveSettingsFileFolderOption = AppOptions.SettingsFileFolderOptions.AppendBarCode,
            .DefaultSettingsFileSavePath = "/data/saved",
            .UploadSecurityEnabled = True,
            .SecurityCredentials = New AppOptions.Credentials With {.UserName = "admin", .Password = "SECPW"}}
        app.ApplicationOptions.LastFileAddedType = "Load Share Module"
        app.SaveSettings()

        Dim reopened As Domain = NewDomain()
        Assert.True(reopened.LoadSettings())
        Dim options As AppOptions.DeviceSettings = reopened.ApplicationOptions("Load Share Module")
        Assert.Equal(AppOptions.ConnectionMethod.Ethernet, options.DefaultConnectionMethod)
        Assert.Equal(IPAddress.Loopback, options.IPAddress)
        Assert.Equal(2103, options.IPPort)
        Assert.Equal("SETPW", options.UploadCredentials.Password)
        Assert.False(options.ShowWarnings)
        Assert.True(options.SaveAfterUploadEnabled)
        Assert.Equal(AppOptions.SettingsFileFolderOptions.AppendBarCode, options.SaveSettingsFileFolderOption)
        Assert.Equal("/data/saved", options.DefaultSettingsFileSavePath)
        Assert.True(options.UploadSecurityEnabled)
        Assert.Equal("admin", options.SecurityCredentials.UserName)
        Assert.Equal("SECPW", options.SecurityCredentials.Password)
        Assert.Equal("Load Share Module", reopened.ApplicationOptions.LastFileAddedType)
    End Sub

    <Fact>
    Public Sub SavingBesideAnExistingFile_KeepsTheFolder()
        ' The folder's own name ends in ".bstx", so a path that looks like a file name must still
        ' be kept as the folder.
        Dim folder As String = Path.Combine(_dir, "copies.bstx")
        Directory.CreateDirectory(folder)
        ' An empty file with the entry's file name already sits in the folder, so the returned
        ' name must differ from "one.bstx".
        File.WriteAllText(Path.Combine(folder, "one.bstx"), "")
        Dim app As Domain = NewDomain()
        app.ApplicationOptions("Load Share Module") = New AppOptions.DeviceSettings With {
            .SaveSettingsFileFolderOption = AppOptions.SettingsFileFolderOptions.SingleFolder, .DefaultSettingsFileSavePath = folder}

        ' With SingleFolder the save goes to DefaultSettingsFileSavePath, not to the entry's
        ' FullPath "/data/a".
        Dim saveAs As String = app.GetSaveFileNameAndPath(Entry("Load Share Module", "LSM-001", "Gen set 1", "/data/a", "one.bstx"))

        Assert.Equal(folder, Path.GetDirectoryName(saveAs))
        ' Because one.bstx is taken, the base name is kept and " - " plus a suffix is added. For
        ' example, "one.bstx" becomes "copies.bstx/one - <suffix>.bstx".
        Assert.StartsWith("one - ", Path.GetFileName(saveAs))
        Assert.EndsWith(".bstx", saveAs)
    End Sub

    <Fact>
    Public Sub EditRefusesTheBarCodeOfAnotherEntryInOtherCase()
        Dim app As Domain = NewDomain()
        Assert.True(app.SettingFiles.AddNew(app, Entry("Load Share Module", "LSM-001", "Gen set 1", "/data", "one.bstx")))
        Assert.True(app.SettingFiles.AddNew(app, Entry("Load Share Module", "LSM-002", "Gen set 2", "/data", "two.bstx")))
        Dim second As SettingFiles.FileInformation = app.SettingFiles("LSM-002")

        ' Adding refuses it too; an edit that took it would lose an entry at the next start's load.
        Using answerer As New MessageBoxAnswerer()
            ' " lsm-001" differs from "LSM-001" only by a leading space and by case, and it is
            ' still refused. Bar codes therefore match after trimming and without regard to case.
            Assert.False(app.SettingFiles.AddNew(app, Entry("RTD Module", " lsm-001", "Spare", "/data", "three.bstx")))
            Assert.False(app.SettingFiles.Edit(app, New SettingFiles.FileInformation With {
                .DeviceType = second.DeviceType, .BarCode = "lsm-001", .Description = second.Description,
                .FullPath = second.FullPath, .FileName = second.FileName, .Guid = second.Guid}))
            ' MessageBoxAnswerer captures the boxes instead of showing them: one text per refusal,
            ' two in all.
            Assert.Equal(2, answerer.Texts.Count)
            Assert.All(answerer.Texts, Sub(t) Assert.Contains("currently assigned to another settings file", t))
        End Using
        ' Both refusals leave the list unchanged in content and order.
        Assert.Equal({"LSM-001", "LSM-002"}, app.SettingFiles.Files.Select(Function(f) f.BarCode).ToArray())
    End Sub

    <Fact>
    Public Sub EditTakesANewBarCode()
        Dim app As Domain = NewDomain()
        Assert.True(app.SettingFiles.AddNew(app, Entry("Load Share Module", "LSM-001", "Gen set 1", "/data", "one.bstx")))
        Dim edited As SettingFiles.FileInformation = app.SettingFiles("LSM-001")

        ' Here the new bar code belongs to no other entry, so the edit is taken. Because the Guid
        ' matches, it replaces the one entry instead of adding a second.
        Assert.True(app.SettingFiles.Edit(app, New SettingFiles.FileInformation With {
            .DeviceType = edited.DeviceType, .BarCode = "LSM-101", .Description = edited.Description,
            .FullPath = edited.FullPath, .FileName = edited.FileName, .Guid = edited.Guid}))
        Assert.Equal({"LSM-101"}, app.SettingFiles.Files.Select(Function(f) f.BarCode).ToArray())
    End Sub

End Class
