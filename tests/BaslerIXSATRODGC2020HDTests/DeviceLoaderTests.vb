Imports System.IO

''' <summary>The multi-unit device loader's upload (test menu "Device Firmware Loader"), against the device stand-in.</summary>
Public Class DeviceLoaderTests

    ''' <summary>
    ''' The loader's units each start a domain whose database is found as the program finds it (ProgramDataLink). For
    ''' the test's duration the runner's folder gets the program's layout, and the loader's folders (common and local
    ''' application data) are put back as they were.
    ''' </summary>
    Private NotInheritable Class ProgramLayout
        Implements IDisposable

        Private ReadOnly _data As New ProgramDataLink()
        Private ReadOnly _folders As New LoaderFolders()

        Public Sub Dispose() Implements IDisposable.Dispose
            _data.Dispose()
            _folders.Dispose()
        End Sub
    End Class

    ''' <summary>The unit's firmware file key (the UploadFirmware row of the database).</summary>
    Private Const FirmwareKey As UInteger = 600000100UI

    ''' <summary>A device package holding one second-generation application image.</summary>
    Private Shared Function MakePackage(image() As Byte) As String
        Return DevicePackage.MakePackage("DGC-2020HD", "app.bin", "DGC-2020HD Application",
            "<type>EXE</type><id>UploadFirmware</id><firmware_type>" & CInt(Basler.DeviceDataLibrary.IDeviceData.ProductTypes.ColdFireGenII) &
            "</firmware_type><version>2.01.00.00.8</version>", image)
    End Function

    ''' <summary>
    ''' As the user does from the main window's test menu: the loader opens, a unit is added at the address and
    ''' ticked, the wait set to 2 s, the package picked and uploaded; the unit's row statuses are kept (each new one
    ''' passed to onStatus) until the loader is no longer busy, then it is closed. Returns whether it finished.
    ''' </summary>
    Private Shared Function Upload(address As String, package As String, statuses As List(Of String), Optional onStatus As Action(Of String) = Nothing) As Boolean
        Dim finished As Boolean
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                closer.Handle("AddDeviceDialog", Sub(f)
                                                     Find(Of TextBox)(f, "uiDevice").Text = "Unit 1"
                                                     Find(Of Control)(f, "uiAddress").Text = address
                                                     f.BeginInvoke(New Action(Sub() Click(Find(Of Button)(f, "uiOK"))))
                                                 End Sub)
                closer.Handle("DeviceLoaderOptions", Sub(f)
                                                         Find(Of TextBox)(f, "uiWaitForComplete").Text = "2"
                                                         f.BeginInvoke(New Action(Sub() Click(Find(Of Button)(f, "uiClose"))))
                                                     End Sub)
                closer.Handle("DeviceLoaderView", Sub(f)
                                                      f.BeginInvoke(New Action(
                                                        Sub()
                                                            Click(Find(Of Button)(f, "uiAdd"))
                                                            Click(Find(Of Button)(f, "uiOptions"))
                                                            Dim list = Find(Of DevExpress.XtraTreeList.TreeList)(f, "uiDeviceList")
                                                            Dim row = list.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Single(Function(n) CStr(n.GetValue(list.Columns("Name"))) = "Unit 1")
                                                            row.SetValue(list.Columns("Selected"), True)
                                                            closer.FileName = package
                                                            Click(Find(Of Button)(f, "uiBrowse"))
                                                            Click(Find(Of Button)(f, "uiUpload"))
                                                            ' The upload runs on a task; the first status comes after it marks the loader busy.
                                                            Dim close As Button = Find(Of Button)(f, "uiClose")
                                                            finished = WaitFor(Function()
                                                                                   Dim status As String = CStr(row.GetValue(list.Columns("Status")))
                                                                                   If statuses.LastOrDefault() <> status Then
                                                                                       statuses.Add(status)
                                                                                       onStatus?.Invoke(status)
                                                                                   End If
                                                                                   Return statuses.Count > 0 AndAlso close.Enabled
                                                                               End Function, 30000)
                                                            Click(close)
                                                        End Sub))
                                                  End Sub)
                domain.TestMethods.Single(Function(t) t.Name = "Device Firmware Loader").Test.Invoke(Nothing, Nothing)
                Console.WriteLine("loader: " & String.Join(" | ", closer.Texts.Concat(statuses)))
            Finally
                domain.MainView.Close()
            End Try
        End Using
        Return finished
    End Function

    ''' <summary>
    ''' With the unit's own settings kept (the loader's default): its settings are backed up, the image arrives at its
    ''' firmware file key, the wait counts down, the backup is written back (a value changed meanwhile is restored)
    ''' and the unit's row ends "Complete".
    ''' </summary>
    <Fact>
    Public Sub Upload_BacksUpSendsFirmwareWaitsAndRestores_Complete()
        Dim image(2999) As Byte
        Dim random As New Random(2020)
        random.NextBytes(image)
        Dim package As String = MakePackage(image)
        ' The unit takes the loader's log-on.
        Using layout As New ProgramLayout(), sim = StartDevice("--file-key", FirmwareKey.ToString(), "--login", "A|A=7")
            Try
                Dim kwKey As UInteger = 503000004UI
                Dim kw() As Byte = sim.Device.GetValue(kwKey)
                Dim statuses As New List(Of String)
                ' While the unit restarts, one of its settings changes.
                Assert.True(Upload("127.0.0.1:" & sim.Server.Port, package, statuses,
                                   Sub(status) If status.StartsWith("Waiting") Then sim.Device.SetValue(kwKey, DeviceSimulator.Device.Encode("640", 4))))

                Assert.Equal(image, sim.Device.GetValue(FirmwareKey))
                ' (The steps between are shown briefly, the status sampled as the message loop runs.)
                Dim steps As String() = {"Sending Firmware ...", "Waiting for complete 1 ...", "Waiting for complete 0 ...", "Uploading Settings and Logic ...", "Complete"}
                Assert.Equal(steps, statuses.Where(Function(s) steps.Contains(s)))
                Assert.Equal("Complete", statuses.Last())
                Assert.Equal(kw, sim.Device.GetValue(kwKey))
            Finally
                File.Delete(package)
            End Try
        End Using
    End Sub

    ''' <summary>A package whose only file is no firmware upload sends nothing, and the unit's row says so instead of going on to "Complete".</summary>
    <Fact>
    Public Sub Upload_PackageWithoutFirmware_CancelledNotComplete()
        Dim package As String = DevicePackage.MakePackage("DGC-2020HD", "notes.txt", "Notes", "<type>EXE</type><id>ReleaseNotes</id>", {1, 2, 3})
        Using layout As New ProgramLayout(), sim = StartDevice("--file-key", FirmwareKey.ToString(), "--login", "A|A=7")
            Try
                Dim statuses As New List(Of String)
                Assert.True(Upload("127.0.0.1:" & sim.Server.Port, package, statuses))
                Assert.Equal("Error uploading firmware.  Cancelled.", statuses.Last())
                Assert.DoesNotContain("Complete", statuses)
            Finally
                File.Delete(package)
            End Try
        End Using
    End Sub

    ''' <summary>A unit that does not answer is cancelled before anything is sent, and the loader is free again.</summary>
    <Fact>
    Public Sub Upload_UnitNotAnswering_CancelledAndLoaderFree()
        Dim package As String = MakePackage({0})
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = DirectCast(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Using layout As New ProgramLayout()
            Try
                Dim statuses As New List(Of String)
                Assert.True(Upload("127.0.0.1:" & port, package, statuses))
                Assert.Equal({"Downloading Settings and Logic...", "Failed connecting to device.  Cancelled."}, statuses)
            Finally
                File.Delete(package)
            End Try
        End Using
    End Sub

    ''' <summary>A unit given a settings file keeps it when its name is edited.</summary>
    <Fact>
    Public Sub EditUnit_KeepsItsSettingsFile()
        Dim settingsFile As String = Path.Combine(Path.GetTempPath(), "loader-unit.bstx")
        File.WriteAllText(settingsFile, "")
        Dim kept As String = Nothing
        Using layout As New ProgramLayout(), closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                closer.Handle("AddDeviceDialog", Sub(f)
                                                     Find(Of TextBox)(f, "uiDevice").Text = "Unit 1"
                                                     Find(Of Control)(f, "uiAddress").Text = "127.0.0.1"
                                                     f.BeginInvoke(New Action(Sub() Click(Find(Of Button)(f, "uiOK"))))
                                                 End Sub)
                closer.Handle("DeviceLoaderView", Sub(f)
                                                      f.BeginInvoke(New Action(
                                                        Sub()
                                                            Click(Find(Of Button)(f, "uiAdd"))
                                                            Dim list = Find(Of DevExpress.XtraTreeList.TreeList)(f, "uiDeviceList")
                                                            list.FocusedNode = Nothing
                                                            list.FocusedNode = list.Nodes(0)
                                                            ' The settings file cell's button: the file picked in the open dialog.
                                                            closer.FileName = settingsFile
                                                            f.GetType().GetMethod("SettingsFilenameEdit1_ButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
                                                            Click(Find(Of Button)(f, "uiEdit"))
                                                            kept = CStr(list.Nodes(0).GetValue(list.Columns("SettingsFileNameAndPath")))
                                                            Click(Find(Of Button)(f, "uiClose"))
                                                        End Sub))
                                                  End Sub)
                domain.TestMethods.Single(Function(t) t.Name = "Device Firmware Loader").Test.Invoke(Nothing, Nothing)
            Finally
                domain.MainView.Close()
                File.Delete(settingsFile)
            End Try
        End Using
        Assert.Equal(settingsFile, kept)
    End Sub

End Class
