' Tests the manifest parser by writing each XML snippet to a fresh temporary folder and running
' FirmwareMetaDataParser.ParseManifestFile on it through the shared Parse helper. An accepted
' package is checked for its metadata and for each file entry, in manifest order; an inconsistent
' one is checked for a False result. Parse gives out a new files list on every call, so a test can
' parse several manifests in a row and each check sees only the latest one.
Imports System.IO

''' <summary>The package manifest rules: what a package holds and when it is refused.</summary>
Public Class ManifestTests

    ''' <summary>
    ''' Returns the parser's own verdict; the temp folder is deleted in Finally, so it goes away
    ''' whether the parser returns True, returns False or throws.
    ''' </summary>
    Private Shared Function Parse(ByVal xml As String, ByRef files As List(Of BasePackageController2.PackageFile),
                                  ByRef metadata As BasePackageController2.PackageMetadata) As Boolean
        ' The "N" format gives 32 hex digits without hyphens, so every call gets its own folder
        ' and no two parses share a manifest path.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "DeviceLibraryTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim manifest As String = Path.Combine(folder, "manifest.xml")
            File.WriteAllText(manifest, xml)
            ' A new list on each call means a second Parse in the same test does not see the
            ' entries from the first.
            files = New List(Of BasePackageController2.PackageFile)
            Dim upgrades As New List(Of BasePackageController2.UpgradePackageFile)
            ' The upgrade entries the parser collects are dropped; these tests check only ordinary
            ' files and metadata.
            Return New FirmwareMetaDataParser().ParseManifestFile(manifest, files, upgrades, metadata)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Function

    <Fact>
    Public Sub ManifestGivesTheMetadataAndEachFile()
        Dim files As List(Of BasePackageController2.PackageFile) = Nothing
        Dim metadata As BasePackageController2.PackageMetadata = Nothing
        Dim ok As Boolean = Parse(String.Join(vbCrLf,
            "<package>",
            "  <metadata><product>PCS-250</product><package_version>2.1.0</package_version><part_number>9999</part_number></metadata>",
            "  <file name=""app.s19"" text=""Application""><type>Firmware</type><firmware_type>2</firmware_type><version>2.1.3</version><boot_version>1.0.0</boot_version></file>",
            "  <file name=""lang.bin""><type>Language</type><language>fr</language><version>1.0.0</version></file>",
            "</package>"), files, metadata)

        Assert.True(ok)
        Assert.Equal("PCS-250", metadata.Product)
        Assert.Equal("9999", metadata.PartNumber)
        ' Files come back in the order they appear in the manifest, which the index checks below
        ' depend on.
        Assert.Equal(2, files.Count)
        With files(0)
            Assert.Equal(BasePackageController2.PackageFileTypes.Firmware, .FileType)
            ' The test expects firmware_type 2 to be read as ColdFireGenII.
            Assert.Equal(Basler.DeviceDataLibrary.IDeviceData.ProductTypes.ColdFireGenII, .FirmwareType)
            Assert.Equal("Application", .Text)
            ' Only the ending is checked, so the test does not depend on what comes before the
            ' name.
            Assert.EndsWith("app.s19", .NameAndPath)
        End With
        With files(1)
            Assert.Equal(BasePackageController2.PackageFileTypes.Language, .FileType)
            Assert.Equal("fr", .Language)
            ' With no text attribute, the expected Text is the file name itself.
            Assert.Equal("lang.bin", .Text)
        End With
    End Sub

    ''' <summary>A firmware type on a file that is not firmware, or a file with no name, refuses the package.</summary>
    <Fact>
    Public Sub InconsistentFileEntriesRefuseThePackage()
        Dim files As List(Of BasePackageController2.PackageFile) = Nothing
        Dim metadata As BasePackageController2.PackageMetadata = Nothing

        Assert.False(Parse("<package><file name=""lang.bin""><type>Language</type><firmware_type>2</firmware_type></file></package>", files, metadata))
        ' A refused entry is not added to the list.
        Assert.Empty(files)
        ' A file element with no name attribute refuses the package as well.
        Assert.False(Parse("<package><file><type>Firmware</type></file></package>", files, metadata))
    End Sub

    ''' <summary>The package types the plug-ins name: System and MainNVA carry a firmware type, MainLanguage is a language file.</summary>
    <Fact>
    Public Sub PlugInFileTypesParseWithTheirFirmwareTypeAndLanguage()
        Dim files As List(Of BasePackageController2.PackageFile) = Nothing
        Dim metadata As BasePackageController2.PackageMetadata = Nothing
        Dim ok As Boolean = Parse(String.Join(vbCrLf,
            "<package>",
            "  <file name=""sys.s19""><type>System</type><firmware_type>4</firmware_type><version>3.0.0</version></file>",
            "  <file name=""lang.bin""><type>MainLanguage</type><language>de</language><version>3.0.0</version></file>",
            "  <file name=""tcc.bin""><type>TccFile</type><version>3.0.0</version></file>",
            "</package>"), files, metadata)

        Assert.True(ok)
        Assert.Equal(BasePackageController2.PackageFileTypes.System, files(0).FileType)
        ' The test expects firmware_type 4 to be read as BoardSystem.
        Assert.Equal(Basler.DeviceDataLibrary.IDeviceData.ProductTypes.BoardSystem, files(0).FirmwareType)
        ' MainLanguage is read as the ordinary Language file type, with its language code kept.
        Assert.Equal(BasePackageController2.PackageFileTypes.Language, files(1).FileType)
        Assert.Equal("de", files(1).Language)
        ' A TccFile entry with no firmware_type is accepted.
        Assert.Equal(BasePackageController2.PackageFileTypes.TccFile, files(2).FileType)
        ' Only firmware-bearing types take a firmware type.
        Assert.False(Parse("<package><file name=""t.bin""><type>TccFile</type><firmware_type>2</firmware_type></file></package>", files, metadata))
    End Sub

End Class
