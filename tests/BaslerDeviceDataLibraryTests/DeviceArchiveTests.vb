' Tests that build a small firmware data archive of CSV tables, packed as a tar inside gzip, in a
' temporary folder for each instance, then load it through DataParser. Loading is Initialize with
' an application name, product type, archive path and name, followed by CommonData.ParseArchive.
' The tests then check the parsed settings, setting-group keys, unit conversion, error codes,
' digital points and build info. GUIDs keep each instance's archive folder and application name
' apart. Dispose removes both the archive folder and the extraction folder this class expects
' under the temp path. Each test calls Destroy on its parser when it is done.
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Tar

''' <summary>
''' A firmware device-data archive (tar.gz of CSV tables) written by the test and parsed through
''' DataParser, as the logic designer and the firmware tools read it.
''' </summary>
Public Class DeviceArchiveTests
    Implements IDisposable

    ''' <summary>
    ''' The "N" format gives 32 hex digits with no dashes, so the folder name is unique and
    ''' path-safe.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "DeviceArchive_" & Guid.NewGuid().ToString("N"))
    ''' <summary>Each test extracts into its own folder (the folder is named after the application).</summary>
    Private ReadOnly _appName As String = "DeviceArchiveTests" & Guid.NewGuid().ToString("N")

    ''' <summary>
    ''' The folder must exist before WriteArchive creates the archive file in it.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
        ' This is the temp-path folder named after _appName plus "DeviceData", which the class
        ' expects DataParser to extract into.
        Dim extracted As String = Path.Combine(Path.GetTempPath(), _appName & "DeviceData")
        ' The check is needed because a parse that stops early may never create that folder.
        If Directory.Exists(extracted) Then Directory.Delete(extracted, True)
    End Sub

    Private Function WriteArchive(files As IDictionary(Of String, String)) As String
        Dim fileName As String = Path.Combine(_folder, "device.tar.gz")
        ' The streams nest tar into gzip into file. Using disposes them in reverse order: tar
        ' writes its end blocks, gzip its trailer, then the file closes. Entry names are encoded
        ' as ASCII.
        Using fs As FileStream = File.Create(fileName), gz As New GZipOutputStream(fs), tar As New TarOutputStream(gz, Encoding.ASCII)
            For Each f As KeyValuePair(Of String, String) In files
                Dim data As Byte() = Encoding.ASCII.GetBytes(f.Value)
                Dim entry As TarEntry = TarEntry.CreateTarEntry(f.Key)
                ' The size goes in the entry header, which PutNextEntry writes, so it must be set
                ' first and must match the bytes written.
                entry.Size = data.Length
                tar.PutNextEntry(entry)
                tar.Write(data, 0, data.Length)
                ' CloseEntry ends the entry and pads it out to the tar block size before the next
                ' header.
                tar.CloseEntry()
            Next
        End Using
        ' The path is returned only after Using has closed every stream, so the archive on disk is
        ' complete.
        Return fileName
    End Function

    ''' <summary>
    ''' The tables of a small Gen II device. Below each header is the reference row, naming for a
    ''' column the table its values point into.
    ''' </summary>
    Private Shared Function GenIITables() As Dictionary(Of String, String)
        ' Worked keys from these tables: BRK has key 1000, and its Breaker class lists Pickup then
        ' Delay, giving keys 1000 and 1001. OC51 has key 2000 and runs in SG0 and SG1, whose
        ' KeyOffsets are 0 and 100, giving Pickup keys 2000 and 2100. Only PickupAttr has range
        ' attributes: minimum 10, maximum 150, default 120, increment 1.
        Return New Dictionary(Of String, String) From {
            {"./Strings.csv", "ID,English" & vbLf & "," & vbLf & "Control,Control" & vbLf & "BRK,Breaker" & vbLf & "OC51,Time Overcurrent" & vbLf & "Pickup,Pickup" & vbLf & "Delay,Time Delay" & vbLf & "Trip,Trip" & vbLf & "V,V" & vbLf},
            {"./Objects.csv", "Key,Group,Name,ObjectClass,ExecutionGroup" & vbLf & ",,,$ObjectClasses," & vbLf &
                              "1000,Control,BRK,Breaker,Global" & vbLf & "2000,Protection,OC51,Overcurrent,Protection:SG0:SG1" & vbLf},
            {"./ObjectClasses.csv", "Group,Name,ElementTypes,ElementAttributes,Disable" & vbLf & ",,,," & vbLf &
                                    "Breaker,Pickup,Setting,PickupAttr,1" & vbLf & "Breaker,Delay,Setting,," & vbLf & "Overcurrent,Pickup,Setting,PickupAttr," & vbLf},
            {"./ElementAttributes.csv", "Group,Name,DataType,ConfigurationMembership,ListMapping,Unit,DisplayRangeAttribute,DefaultValue,Maximum,Minimum,Increment,Disable" & vbLf &
                                        ",,,,,,,,,,," & vbLf & "PickupAttr,Pickup,,,,Volts,,120,150,10,1,0" & vbLf},
            {"./Units.csv", "Name,Abbreviation,UnitBase,Conversion" & vbLf & ",,," & vbLf & "Volts,V,," & vbLf},
            {"./ConversionFactors.csv", "Name,Description,ANumerator,ADenominator,BNumerator,BDenominator" & vbLf & ",,,,," & vbLf},
            {"./DisplayRangeAttributes.csv", "Group,Name" & vbLf & "," & vbLf},
            {"./Groups.csv", "Name,SettingGroupValue,KeyOffset,Abbreviation" & vbLf & ",,," & vbLf & "SG0,0,0,SG0" & vbLf & "SG1,1,100,SG1" & vbLf},
            {"./BuildInfo.csv", "Name,BuildDate,FirmwarePartNumber,Version" & vbLf & ",,," & vbLf & "TestRelay,2026-01-02,9999-01,1.02.03" & vbLf},
            {"./AllBinaryPoints.csv", "Name,PointNumber,PointName,ObjectName,ObjectType,PointType,PointAttributes,PointCategory" & vbLf & ",,,,,,," & vbLf &
                                      "BRK_TRIP,7,Trip,BRK,Breaker,Output,Logic Usable,Status" & vbLf & "BRK_CLOSED,8,Pickup,BRK,Breaker,Input,,Status" & vbLf},
            {"./DigitalPointAttributes.csv", "Name,Description" & vbLf & "," & vbLf & "Logic Usable,Usable in logic" & vbLf},
            {"./DigitalPointCategories.csv", "Name,Description,Abbreviation" & vbLf & ",," & vbLf & "Status,Status points,ST" & vbLf},
            {"./ErrorCodes.csv", "Name,Description" & vbLf & "," & vbLf & "NoError,No error" & vbLf & "BadKey,Key not found" & vbLf & "Range,Value out of range" & vbLf}
        }
    End Function

    ''' <summary>
    ''' parser is passed by reference so the caller holds it even when parsing fails and can still
    ''' call Destroy.
    ''' </summary>
    Private Function ParseGenII(tables As Dictionary(Of String, String), ByRef parser As DataParser) As Boolean
        parser = New DataParser()
        parser.Initialize(_appName, IDeviceData.ProductTypes.ColdFireGenII, WriteArchive(tables), "Test Relay")
        ' The result is False when the archive cannot be parsed, for example when a required table
        ' is missing.
        Return parser.CommonData.ParseArchive()
    End Function

    Private Shared Function Setting(parser As DataParser, settingName As String) As SettingProperties
        ' Single throws when no setting, or more than one, has that name, which also catches
        ' duplicated names.
        Return parser.CommonData.Settings.Cast(Of SettingProperties)().Single(Function(s) s.SettingName = settingName)
    End Function

    <Fact>
    Public Sub GenIIArchive_IsParsedIntoElementsErrorCodesAndDigitalPoints()
        Dim parser As DataParser = Nothing
        Dim added As New List(Of String)
        Assert.True(ParseGenII(GenIITables(), parser))
        Try
            Assert.Equal(IDeviceData.ProductTypes.ColdFireGenII, parser.ProductType)

            ' Setting names join the object Name and the element name with a dot.
            Dim pickup As SettingProperties = Setting(parser, "BRK.Pickup")
            Assert.Equal("1000", pickup.Key)
            Assert.Equal("Pickup", pickup.Description)
            ' The full description is built from the object's Group, its ObjectClass and the
            ' element name.
            Assert.Equal("Control Breaker Pickup", pickup.FullDescription)
            Assert.Equal("10", pickup.Min)
            Assert.Equal("150", pickup.Max)
            Assert.Equal("1", pickup.Increment)
            Assert.Equal("120", pickup.DefaultValue)
            ' "V" is the abbreviation of the Volts unit given in ElementAttributes.
            Assert.Equal("V", pickup.Unit)
            ' Disable "1" below a minimum of 10 lets 0 through as "off".
            Assert.True(pickup.NumZeroAllowed)
            Dim delay As SettingProperties = Setting(parser, "BRK.Delay")
            Assert.Equal("1001", delay.Key)
            ' The Delay row has no Disable value, so zero is not allowed for it.
            Assert.False(delay.NumZeroAllowed)

            With parser.CommonData.ErrorCodes
                ' Codes are kept in file order, three here.
                Assert.Equal(3, .Codes.Count)
                Assert.Equal("NoError", .Item(0).Name)
                Assert.Equal("Range", .Item(2).Name)
                Assert.Equal("Value out of range", .Item(2).Description)
            End With

            ' DigitalPoints is indexed by PointNumber.
            Dim trip As DigitalPointCollection.DigitalPoint = parser.CommonData.DigitalPoints(7)
            ' The description joins ObjectType and PointName.
            Assert.Equal("Breaker Trip", trip.Description)
            Assert.True(trip.IsOutput)
            ' Point 7 lists the "Logic Usable" attribute, while point 8 has none.
            Assert.True(trip.IsLogicUsable)
            ' The category name Status is resolved through DigitalPointCategories to its
            ' abbreviation.
            Assert.Equal("ST", trip.DPCategory.Abbreviation)
            Assert.False(parser.CommonData.DigitalPoints(8).IsLogicUsable)

            With parser.CommonData.BuildInfo
                Assert.Equal("TestRelay", .Name)
                Assert.Equal("1.02.03", .Version)
                Assert.Equal("9999-01", .FirmwarePartNum)
            End With
        Finally
            ' Destroy is in Finally so it runs even when an assertion fails.
            parser.Destroy()
        End Try
    End Sub

    <Fact>
    Public Sub ProtectionElement_GetsOneKeyPerSettingGroup()
        Dim parser As DataParser = Nothing
        Assert.True(ParseGenII(GenIITables(), parser))
        Try
            ' ExecutionGroup "Protection:SG0:SG1" creates one copy of each setting per listed
            ' group, with the group name as a suffix.
            Dim sg0 As SettingProperties = Setting(parser, "OC51.Pickup_SG0")
            Dim sg1 As SettingProperties = Setting(parser, "OC51.Pickup_SG1")
            Assert.Equal("2000", sg0.Key)
            Assert.Equal("2100", sg1.Key)
            Assert.Equal("Pickup_SG1", sg1.Name)
            Assert.Equal(DataObjects.ExecutionGroupType.ProtectionType, sg1.DeviceObject.ExecutionGroup)
        Finally
            parser.Destroy()
        End Try
    End Sub

    <Fact>
    Public Sub DisplayUnitWithAnOffset_CarriesTheOffset()
        ' Pickup is set in Celsius and may be shown in Fahrenheit: F = C * 9/5 + 32/1.
        Dim tables As Dictionary(Of String, String) = GenIITables()
        ' String entries are added for the two new unit abbreviations.
        tables("./Strings.csv") &= "C,C" & vbLf & "F,F" & vbLf
        ' Only Fahrenheit names a conversion, so Celsius serves as the base unit.
        tables("./Units.csv") = "Name,Abbreviation,UnitBase,Conversion" & vbLf & ",,," & vbLf & "Celsius,C,," & vbLf & "Fahrenheit,F,,CtoF" & vbLf
        ' A = 9/5 and B = 32/1, so F = C × 1.8 + 32.
        tables("./ConversionFactors.csv") = "Name,Description,ANumerator,ADenominator,BNumerator,BDenominator" & vbLf & ",,,,," & vbLf & "CtoF,Celsius to Fahrenheit,9,5,32,1" & vbLf
        ' 50 to 302 Fahrenheit matches the setting's 10 to 150 Celsius: 10 × 1.8 + 32 = 50 and 150
        ' × 1.8 + 32 = 302.
        tables("./DisplayRangeAttributes.csv") = "Group,Name,MinimumValue,MinimumInclusive,MaximumValue,MaximumInclusive,OutOfRange,DisplayFormats,Unit,IxsatroEncoding" & vbLf &
                                                 ",,,,,,,,," & vbLf & "TempRange,F,50,True,302,True,False,,Fahrenheit," & vbLf
        ' Pickup is moved to Celsius and given the TempRange display range.
        tables("./ElementAttributes.csv") = tables("./ElementAttributes.csv").Replace("PickupAttr,Pickup,,,,Volts,,", "PickupAttr,Pickup,,,,Celsius,TempRange,")
        Dim parser As DataParser = Nothing
        Assert.True(ParseGenII(tables, parser))
        Try
            ' DisplayUnit is comma-separated. Field 0 is the display abbreviation, and field 2
            ' holds the offset, -32 (the 32/1 term negated), as text in the current culture.
            Dim unit() As String = Setting(parser, "BRK.Pickup").DisplayUnit.Split(","c)
            Assert.Equal("F", unit(0))
            Assert.Equal((-32.0).ToString(), unit(2))
        Finally
            parser.Destroy()
        End Try
    End Sub

    <Fact>
    Public Sub ArchiveWithoutARequiredTable_IsNotParsed()
        Dim tables As Dictionary(Of String, String) = GenIITables()
        ' Removing one table is enough to make the whole parse fail.
        tables.Remove("./ErrorCodes.csv")
        Dim parser As DataParser = Nothing
        ' Parsing fails, yet parser is set, so it still has to be destroyed.
        Assert.False(ParseGenII(tables, parser))
        parser.Destroy()
    End Sub

    <Fact>
    Public Sub ArchiveEntryOutsideTheExtractionFolder_IsSkipped()
        Dim tables As Dictionary(Of String, String) = GenIITables()
        ' "../" resolves the name one level above the extraction folder, which puts it directly in
        ' the temp path.
        Dim escapeName As String = "../" & _appName & "_escape.csv"
        tables.Add(escapeName, "Name" & vbLf & "x" & vbLf)
        Dim parser As DataParser = Nothing
        ' The entry that points outside the folder does not fail the parse; the rest of the
        ' archive still loads.
        Assert.True(ParseGenII(tables, parser))
        parser.Destroy()
        ' The file is not written at the spot in the temp path where "../" resolves.
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), _appName & "_escape.csv")))
    End Sub

    <Fact>
    Public Sub GenIArchive_IsParsedThroughTheProductReader()
        ' This archive has a different layout: a manifest names the config and parser folders, and
        ' config.xml points the error-code source at errors.csv.
        Dim files As New Dictionary(Of String, String) From {
            {"./manifest.xml", "<Manifest><ConfigDir>config</ConfigDir><ParserPluginDir>parsers</ParserPluginDir></Manifest>"},
            {"./parsers/parsers.dll", "x"},
            {"./config/config.xml", "<BuildConfig><DataSources><ErrorCode><Source>errors.csv</Source></ErrorCode></DataSources></BuildConfig>"},
            {"./config/errors.csv", "Name,Description,Aliases" & vbLf & "BadKey,Key not found," & vbLf & "Range,Out of range," & vbLf}
        }
        Dim parser As New DataParser()
        ' The product type selects this path; the same DataParser and ParseArchive calls are used
        ' as for Gen II.
        parser.Initialize(_appName, IDeviceData.ProductTypes.ColdFireGenI, WriteArchive(files), "Old Relay")
        Assert.True(parser.CommonData.ParseArchive())
        With parser.CommonData.ErrorCodes
            ' Two codes are read in file order, and the empty Aliases column does not add entries.
            Assert.Equal(2, .Codes.Count)
            Assert.Equal("BadKey", .Item(0).Name)
            Assert.Equal("Out of range", .Item(1).Description)
        End With
        ' ProductData is filled on the ColdFireI side once the archive has been parsed.
        Assert.NotNull(parser.ColdFireI.ProductData)
        parser.Destroy()
    End Sub

End Class
