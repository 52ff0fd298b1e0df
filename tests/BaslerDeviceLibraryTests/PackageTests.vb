Imports System.IO
Imports Basler.IXSATRO.CustomControls
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Tar

''' <summary>The package uploader with a package file the run makes (manifest and files, tar in gzip).</summary>
Public Class PackageTests

    ''' <summary>
    ''' The uploader as the program's file transfer manager starts it, with the steps its Open and
    ''' Upload buttons run.
    ''' </summary>
    Private Class TestPackageController
        Inherits BasePackageController2

        Public Sub New(ByVal appName As String, Optional ByVal helper As TestPackageControllerHelper = Nothing,
                       Optional ByVal makeArgs As Func(Of IFirmwareManagerEventArgs2) = Nothing)
            MyBase.New(If(helper, New TestPackageControllerHelper()), PackageModes.Firmware, appName, "", "")
            AddHandler NewFMArgsRequested, Sub(ByRef args As IFirmwareManagerEventArgs2) args = If(makeArgs Is Nothing, New TestFirmwareManagerArgs(MODEL, 3), makeArgs())
            GetNewFMArgs()
        End Sub

        Public Function Open(ByVal fileName As String, ByVal list As HMICheckedTreeView) As Boolean
            If Not OpenPackage(fileName) Then Return False
            UpdateFileListFromPackageFiles(list)
            Return True
        End Function

        Public Function Upload(ByVal file As PackageFile) As IStatusView.StatusMessages
            Return ProcessPackage(file, "")
        End Function

        Public ReadOnly Property Files As List(Of PackageFile)
            Get
                Return PackageFiles
            End Get
        End Property
    End Class

    Private Shared Sub AddEntry(ByVal tar As TarOutputStream, ByVal name As String, ByVal data() As Byte)
        Dim entry As TarEntry = TarEntry.CreateTarEntry(name)
        entry.Size = data.Length
        tar.PutNextEntry(entry)
        tar.Write(data, 0, data.Length)
        tar.CloseEntry()
    End Sub

    Private Shared Function MakePackage(ByVal appName As String, ByVal firmware() As Byte, ByVal language() As Byte) As String
        Dim package As String = Path.Combine(Path.GetTempPath(), appName & BasePackageController2.PACKAGE_FILE_EXT)
        Dim manifest As String = String.Join(vbCrLf,
            "<package>",
            "  <metadata><product>" & MODEL & "</product><package_version>2.1.0.0.3</package_version></metadata>",
            "  <file name=""app.s19"" text=""Application""><type>Firmware</type><firmware_type>2</firmware_type><version>2.1.3.0.3</version></file>",
            "  <file name=""lang.bin""><type>Language</type><language>fr</language><version>2.0.0.0.3</version></file>",
            "</package>")
        Using output As New GZipOutputStream(File.Create(package)), tar As New TarOutputStream(output, Text.Encoding.ASCII)
            AddEntry(tar, BasePackageController2.MANIFEST_FILENAME, Text.Encoding.ASCII.GetBytes(manifest))
            AddEntry(tar, "app.s19", firmware)
            AddEntry(tar, "lang.bin", language)
        End Using
        Return package
    End Function

    ''' <summary>
    ''' A package for this plug-in opens: its files are listed by their text and each is extracted
    ''' whole; closing the uploader removes the extracted files.
    ''' </summary>
    <Fact>
    Public Sub PackageOpensWithItsFilesListedAndExtractedWhole()
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim firmware(4095) As Byte
        Dim random As New Random(2102)
        random.NextBytes(firmware)
        Dim package As String = MakePackage(appName, firmware, Text.Encoding.ASCII.GetBytes("bonjour"))

        Dim extracted As String
        Try
            Using uploader As New TestPackageController(appName), list As New HMICheckedTreeView()
                Assert.True(uploader.Open(package, list))
                Assert.Equal(New String() {"Application", "lang.bin"}, list.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                extracted = uploader.Files(0).NameAndPath
                Assert.Equal(firmware, File.ReadAllBytes(extracted))
                Assert.Equal("bonjour", File.ReadAllText(uploader.Files(1).NameAndPath))
            End Using
            Assert.False(File.Exists(extracted))
        Finally
            File.Delete(package)
        End Try
    End Sub

    ''' <summary>
    ''' A listed file shows its check box, and a click on the box selects the file for upload.
    ''' </summary>
    <Fact>
    Public Sub AListedFileIsSelectedByAClickOnItsCheckBox()
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim package As String = MakePackage(appName, New Byte() {1, 2, 3}, Text.Encoding.ASCII.GetBytes("bonjour"))
        Try
            Using uploader As New TestPackageController(appName), owner As New Form, list As New HMICheckedTreeView With {.Dock = DockStyle.Fill}
                owner.Controls.Add(list)
                owner.Show()
                Assert.True(uploader.Open(package, list))
                Application.DoEvents()
                Dim node As TreeNode = list.Nodes(0)
                Dim x As Integer = node.Bounds.Left - list.StateImageList.ImageSize.Width \ 2, y As Integer = node.Bounds.Top + node.Bounds.Height \ 2
                Assert.Equal(TreeViewHitTestLocations.StateImage, list.HitTest(x, y).Location)
                GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Invoke(list, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, x, y)})
                Assert.True(node.Checked)
                Assert.Equal({node}, list.CheckedItems().ToArray())
            End Using
        Finally
            File.Delete(package)
        End Try
    End Sub

    Private Shared Function Hex(ByVal value As String) As String
        Return BitConverter.ToString(Text.Encoding.ASCII.GetBytes(value)).Replace("-", "")
    End Function

    ''' <summary>
    ''' Uploads one file of a package made by the run to a stand-in whose application and language
    ''' are at 1.0.0.0.3, as the Upload button does for a checked file, with the logon stored for the
    ''' selected device; returns the status and what arrived at the file key.
    ''' </summary>
    Private Shared Function UploadToStandIn(ByVal index As Integer, ByVal firmware() As Byte, ByVal language() As Byte, ByRef arrived() As Byte) As IStatusView.StatusMessages
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim package As String = MakePackage(appName, firmware, language)
        Try
            Using sim As Simulator = StartSimulator("--login", "ADMIN|xyz=6", "--key", "PortConnection=1005", "--file-key", "43606",
                                                    "--value", "2001=" & Hex("1.0.0.0.3"), "--value", "2002=" & Hex("1.0.0.0.3"), "--value", "2003=" & Hex("1.0.0.0.3")),
                  owner As New Form
                owner.CreateControl()
                ' The program is connected to the stand-in when the user uploads.
                Dim comm As New BaseCommunications(512)
                Dim proto As New TestProtocol(sim)
                proto.Initialize(comm)
                Dim app As New TestConnector(comm, proto, owner)
                Dim helper As New TestPackageControllerHelper With {.AppConnector = New Connector(app), .AppMethods = app, .FileKey = "43606"}
                Assert.True(helper.AppConnector.Connect(DeviceFor(sim), IConnection.ConnectionMethod.Ethernet, "", False, False))
                Dim makeArgs As Func(Of IFirmwareManagerEventArgs2) =
                    Function() New TestFirmwareManagerArgs(MODEL, 3, New TestKeys("2001", "2002", "2003", "1005"), DeviceFor(sim)) With {.UserName = "ADMIN", .Password = "xyz"}
                Dim status As IStatusView.StatusMessages
                Using uploader As New TestPackageController(appName, helper, makeArgs), list As New HMICheckedTreeView()
                    Assert.True(uploader.Open(package, list))
                    status = uploader.Upload(uploader.Files(index))
                End Using
                arrived = sim.Device.GetValue(43606)
                ' Leaving, the uploader releases the port connection and hands the link back to be closed.
                Assert.Equal("0", Text.Encoding.ASCII.GetString(sim.Device.GetValue(1005)).TrimEnd(ChrW(0)))
                Assert.False(app.IsConnected)
                Return status
            End Using
        Finally
            File.Delete(package)
        End Try
    End Function

    ''' <summary>
    ''' The firmware of a package goes to the selected stand-in: the uploader connects, checks the
    ''' version, logs on and sends the file, which arrives whole.
    ''' </summary>
    <Fact>
    Public Sub FirmwareOfAPackageIsUploadedToTheDevice()
        Dim firmware(6999) As Byte
        Dim random As New Random(2104)
        random.NextBytes(firmware)
        Dim arrived() As Byte = Nothing
        Assert.Equal(IStatusView.StatusMessages.FirmwareSendSuccess, UploadToStandIn(0, firmware, New Byte() {1}, arrived))
        Assert.Equal(firmware, arrived)
    End Sub

    ''' <summary>
    ''' The language file of a package goes to the selected stand-in: the uploader connects, logs on
    ''' with the stored logon, checks the device's language version and sends the file, which
    ''' arrives whole.
    ''' </summary>
    <Fact>
    Public Sub LanguageFileOfAPackageIsUploadedToTheDevice()
        Dim language As Byte() = Text.Encoding.ASCII.GetBytes(New String("L"c, 1500) & "fin")
        Dim arrived() As Byte = Nothing
        Assert.Equal(IStatusView.StatusMessages.FirmwareSendSuccess, UploadToStandIn(1, New Byte() {1, 2, 3}, language, arrived))
        Assert.Equal(language, arrived)
    End Sub

    ''' <summary>Lets a test run the uploader's handler for a check box the user changed.</summary>
    Private Class CheckingPackageController
        Inherits TestPackageController

        Public Sub New(ByVal appName As String)
            MyBase.New(appName)
        End Sub

        Public Sub UserChecks(ByVal list As HMICheckedTreeView, ByVal node As TreeNode, ByVal checked As Boolean)
            node.Checked = checked
            _view_ItemCheckChanged(list, New TreeViewEventArgs(node, TreeViewAction.ByMouse))
        End Sub
    End Class

    ''' <summary>
    ''' Of a package's language files only one is selected at a time: checking a second one clears
    ''' the first, whether it is listed by its text or by its file name, and a language file can
    ''' still be unchecked.
    ''' </summary>
    <Fact>
    Public Sub CheckingALanguageFileClearsTheOtherLanguageFile()
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim package As String = Path.Combine(Path.GetTempPath(), appName & BasePackageController2.PACKAGE_FILE_EXT)
        Dim manifest As String = String.Join(vbCrLf,
            "<package>",
            "  <metadata><product>" & MODEL & "</product><package_version>2.1.0.0.3</package_version></metadata>",
            "  <file name=""fr.bin"" text=""French""><type>Language</type><language>fr</language><version>2.0.0.0.3</version></file>",
            "  <file name=""de.bin""><type>Language</type><language>de</language><version>2.0.0.0.3</version></file>",
            "</package>")
        Using output As New GZipOutputStream(File.Create(package)), tar As New TarOutputStream(output, Text.Encoding.ASCII)
            AddEntry(tar, BasePackageController2.MANIFEST_FILENAME, Text.Encoding.ASCII.GetBytes(manifest))
            AddEntry(tar, "fr.bin", Text.Encoding.ASCII.GetBytes("bonjour"))
            AddEntry(tar, "de.bin", Text.Encoding.ASCII.GetBytes("guten tag"))
        End Using
        Try
            Using uploader As New CheckingPackageController(appName), list As New HMICheckedTreeView()
                Assert.True(uploader.Open(package, list))
                Dim french As TreeNode = list.Nodes(0), german As TreeNode = list.Nodes(1)
                uploader.UserChecks(list, french, True)
                uploader.UserChecks(list, german, True)
                Assert.Equal({german}, list.CheckedItems().ToArray())
                uploader.UserChecks(list, french, True)
                Assert.Equal({french}, list.CheckedItems().ToArray())
                uploader.UserChecks(list, french, False)
                Assert.Empty(list.CheckedItems())
            End Using
        Finally
            File.Delete(package)
        End Try
    End Sub

    ''' <summary>
    ''' The language file of a package goes to a device the program is not connected to and that
    ''' does not answer: the uploader reports the device not connected and tries no logon.
    ''' </summary>
    <Fact>
    Public Sub LanguageFileForADeviceThatDoesNotAnswerReportsItNotConnected()
        ' A port on this machine that nothing listens on.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim package As String = MakePackage(appName, New Byte() {1, 2, 3}, Text.Encoding.ASCII.GetBytes("bonjour"))
        Try
            Using owner As New Form
                owner.CreateControl()
                Dim device As New DeviceDirectory With {.Description = "Stand-in", .Model = MODEL, .IPAddress = "127.0.0.1", .IPPort = port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Ethernet}
                Dim helper As New TestPackageControllerHelper With {.Owner = owner, .FileKey = FILE_KEY}
                Dim makeArgs As Func(Of IFirmwareManagerEventArgs2) =
                    Function() New TestFirmwareManagerArgs(MODEL, 3, New TestKeys("2001", "2002", "2003", "1005")) With {
                        .ConnectionNeedsInitialized = False, .SelectedDevice = device, .ConnMethod = IConnection.ConnectionMethod.Ethernet, .UserName = "ADMIN", .Password = "xyz"}
                Using uploader As New TestPackageController(appName, helper, makeArgs), list As New HMICheckedTreeView()
                    Assert.True(uploader.Open(package, list))
                    Assert.Equal(IStatusView.StatusMessages.expDevNotConnected, uploader.Upload(uploader.Files(1)))
                End Using
            End Using
        Finally
            File.Delete(package)
        End Try
    End Sub

End Class
