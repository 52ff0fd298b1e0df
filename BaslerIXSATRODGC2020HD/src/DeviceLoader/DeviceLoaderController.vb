' Drives firmware uploads of a package file to a list of devices and keeps the tool's options and
' device list in a gzip-compressed XML file. The constructor resolves the settings folders and
' loads the saved settings. Initialize must then supply the application and view before any dialog
' or upload method runs. DoFirmwareUploadAsync sends the file to each device on a background task.
' It then waits for each started device to queue a restore delegate and runs those delegates one
' at a time on that task. SaveSettings and LoadSettings share one XML document whose root holds
' both the options and the devices.
Imports System.IO
Imports System.Collections.Concurrent
Imports System.Threading
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DGC_2020HD.DeviceLoader
Imports Basler.Utilities
Imports Basler.TracerX
Imports System.Text
Imports System.Xml

Namespace DeviceLoader

    Friend Class DeviceLoaderController
        Private Const APP_NAME As String = "Firmware Upload Tool"
        Private Const APPLICATION_SETTINGS_FILE_NAME As String = "DeviceUploader_DGC-2020HD.dat"
        Private Const PACKAGE_FILE_EXT As String = ".bef"
        Private Const CURRENT_VERSION As Integer = 1
        Private Const ROOT_NODE As String = "FirmwareUploader"
        Private Const VERSION_ATTR As String = "version"

        ''' <summary>
        ''' Passed unchanged to every Device built for an upload, selecting how that device's
        ''' settings are handled around the firmware update.
        ''' </summary>
        Friend Enum SaveRestoreSettingsOptions
            SaveRestoreFromDevice
            RestoreDefinedSettingsFile
            DoNotRestoreSettings
        End Enum

        Private _app As IApplication
        ''' <summary>
        ''' Read-only reference; LoadSettings fills this collection from the settings file and
        ''' SaveSettings writes it back.
        ''' </summary>
        Private ReadOnly _devices As New DeviceInfoCollection
        Private _initialDirectory As String
        Private _view As DeviceLoaderView
        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.DeviceLoaderController")

        ''' <summary>
        ''' The defaults are assigned before LoadSettings, so values found in the settings file
        ''' overwrite them. The folders must be resolved first, because the settings path is built
        ''' from CommonAppDataFolder.
        ''' </summary>
        Public Sub New()
            ApplicationOptions = New AppOptions
            SaveRestoreSettings = SaveRestoreSettingsOptions.SaveRestoreFromDevice
            CommonAppDataFolder = GetSpecialFolderPath(Environment.SpecialFolder.CommonApplicationData)
            LocalAppDataFolder = GetSpecialFolderPath(Environment.SpecialFolder.LocalApplicationData)
            LoadSettings()
        End Sub

        ''' <summary>
        ''' Must be called before the upload or package-dialog methods, which use _view and
        ''' _initialDirectory. The starting folder for the package dialog comes from the
        ''' application's recently used package-file path.
        ''' </summary>
        Public Sub Initialize(app As IApplication, view As DeviceLoaderView)
            _app = app
            _view = view
            _initialDirectory = _app.GetMRUPath(DeviceMRUList.KeyTypes.PackageFiles)
        End Sub

#Region "Properties"
        Public Property ApplicationOptions As AppOptions

        ''' <summary>
        ''' Read by the upload task before each device is started; setting it stops new sends but
        ''' does not stop devices already started.
        ''' </summary>
        Public Property CancelPending As Boolean

        Public ReadOnly Property Devices As DeviceInfoCollection
            Get
                Return _devices
            End Get
        End Property

        Public Property SaveRestoreSettings As SaveRestoreSettingsOptions

        Private Property CommonAppDataFolder As String
        Private Property LocalAppDataFolder As String

        Private ReadOnly Property ApplicationOptionsFileNameAndPath As String
            Get
                Return Path.Combine(CommonAppDataFolder, APPLICATION_SETTINGS_FILE_NAME)
            End Get
        End Property

#End Region


#Region "Methods"

        ''' <summary>
        ''' Performs a firmware upload using the specified package saved on disk for a collection of devices asynchronously.
        ''' </summary>
        ''' <param name="deviceList">Collection of devices upgrade.</param>
        ''' <param name="fileName">Fully qualified path and name of file used for the upgrade.</param>
        Public Sub DoFirmwareUploadAsync(deviceList As IEnumerable(Of DeviceInfoCollection.DeviceInfo), fileName As String)
            ' The whole upload runs on a thread-pool task, so this method returns immediately, and
            ' the view is put in the busy state from that task.
            Task.Factory.StartNew(
                Sub()
                    Using log.InfoCall
                        Try
                            _view.SetBusyState(True)
                            'BUG 14496: use a concurrent queue to ensure using newest status from device.
                            Dim queue = New ConcurrentQueue(Of Device.RestoreSettingsDelegate)
                            Dim deviceCount As Integer
                            For Each deviceItem In deviceList
                                If Not CancelPending Then
                                    Dim dev = New Device(deviceItem)
                                    dev.SaveRestoreSettings = Me.SaveRestoreSettings
                                    dev.View = _view
                                    dev.WaitTime = Me.ApplicationOptions.WaitTime
                                    ' Only devices that accepted the file are counted. For
                                    ' example, with three devices where the second send fails,
                                    ' deviceCount ends at 2 and the loop below waits for two
                                    ' delegates.
                                    If dev.SendFileToDevice(fileName) Then
                                        ' Each started device waits for completion separately and
                                        ' is expected to put one restore delegate into the shared
                                        ' queue.
                                        dev.WaitForCompletionAsync(queue).Start()
                                        deviceCount += 1
                                    End If
                                Else
                                    'The remaining devices should be marked as cancelled.
                                    _view.UpdateStatus(deviceItem.Guid, "Cancelled")
                                End If
                            Next
                            ' Delegates are run in the order devices finish, one at a time on this
                            ' task, so settings restores never overlap. The loop ends only after
                            ' deviceCount delegates have been dequeued and run. When the queue is
                            ' empty it polls once per second.
                            If deviceCount > 0 Then
                                Dim idx As Integer = 0
                                While idx <> deviceCount
                                    Dim func As Device.RestoreSettingsDelegate = Nothing
                                    If queue.TryDequeue(func) Then
                                        func()
                                        idx += 1
                                    Else
                                        log.Info("Sleep 1 second")
                                        Thread.Sleep(1000)
                                    End If
                                End While
                            End If
                        Catch ex As Exception
                            log.Error(ex)
                        Finally
                            ' Runs after success, failure or an exception, so the view always
                            ' leaves the busy state. Exceptions are only logged and are not passed
                            ' back to the caller.
                            _view.SetBusyState(False)
                        End Try
                    End Using
                End Sub)
        End Sub

        ''' <summary>
        ''' Gets fully qualified path and filename of the device upgrade package.
        ''' </summary>
        ''' <returns>Fully qualified path and filename of the BESTfirmware Exchange Format (.bef) file to open.</returns>
        Public Function GetPackageNameAndPath() As String
            Dim packageNameAndPath As String = String.Empty
            ' With PACKAGE_FILE_EXT ".bef" this yields "(*.bef)|*.bef", making the full filter
            ' "Device Package Files (*.bef)|*.bef".
            Dim filter As String = String.Format("(*{0})|*{0}", PACKAGE_FILE_EXT)

            Using openFileDialog As New OpenFileDialog
                openFileDialog.Filter = $"Device Package Files {filter}"
                openFileDialog.FilterIndex = 1
                openFileDialog.Title = $"Open Device Package..."
                openFileDialog.CheckFileExists = True
                openFileDialog.InitialDirectory = _initialDirectory

                ' Only Cancel returns an empty string; any other result goes on to read FileName.
                If openFileDialog.ShowDialog = DialogResult.Cancel Then
                    Return String.Empty
                End If

                packageNameAndPath = openFileDialog.FileName
                ' Remembers the chosen folder so the next call on this instance opens there.
                _initialDirectory = Path.GetDirectoryName(packageNameAndPath)
            End Using
            Return packageNameAndPath
        End Function

        ''' <summary>
        ''' The cancelled flag is only ever set to True here and is never reset, so the caller must
        ''' pass it in as False. The initial folder is applied only when it names an existing
        ''' directory.
        ''' </summary>
        Public Shared Function GetSettingsFileNameAndPath(ByRef cancelled As Boolean, Optional initialPath As String = "") As String
            Dim settingsNameAndPath As String = String.Empty
            Dim title As String = String.Format("Open {0} Settings File...", "IXSATROPlus®")

            Using openFileDialog As New OpenFileDialog
                openFileDialog.Filter = DataFile.SETTINGS_FILE_OPENFILTER
                openFileDialog.FilterIndex = 1
                openFileDialog.Title = title
                openFileDialog.CheckFileExists = True
                If Not String.IsNullOrWhiteSpace(initialPath) AndAlso
                        Directory.Exists(initialPath) Then
                    openFileDialog.InitialDirectory = initialPath
                End If

                If openFileDialog.ShowDialog = DialogResult.OK Then
                    settingsNameAndPath = openFileDialog.FileName
                Else
                    cancelled = True
                End If
            End Using
            Return settingsNameAndPath
        End Function

        ''' <summary>
        ''' Any failure is logged and swallowed. This includes a missing file, which makes
        ''' ReadAllBytes throw, and leaves the constructor defaults in place. An empty file or data
        ''' that does not decompress to XML is skipped without change.
        ''' </summary>
        Public Sub LoadSettings()
            Try
                Dim data = File.ReadAllBytes(ApplicationOptionsFileNameAndPath)
                If data.Length > 0 Then
                    Dim doc = DecompressData2XML(data)
                    If doc IsNot Nothing Then
                        log.Verbose(doc.InnerXml)
                        ApplicationOptions.DeSerialize(doc)
                        Devices.DeSerialize(doc)
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End Sub

        Public Sub SaveSettings()
            ' FileMode.Create replaces any existing file. Write(Byte()) writes the raw bytes with
            ' no length prefix, so the file holds exactly the gzip stream that LoadSettings reads
            ' back with ReadAllBytes.
            Using bw As New BinaryWriter(File.Open(ApplicationOptionsFileNameAndPath, FileMode.Create), New UTF8Encoding)
                Try
                    Using log.VerboseCall
                        Dim doc As New XmlDocument
                        Dim root As XmlElement = doc.CreateElement(ROOT_NODE)
                        ' The root element carries the format version, here "1", beside the option
                        ' and device data that the two Serialize calls add to the same document.
                        root.SetAttribute(VERSION_ATTR, CStr(CURRENT_VERSION))
                        doc.AppendChild(root)
                        ApplicationOptions.Serialize(doc)
                        Devices.Serialize(doc)
                        log.Verbose(doc.InnerXml)
                        ' If CompressData returned Nothing, Write throws ArgumentNullException,
                        ' which the Catch below logs.
                        bw.Write(CompressData(doc))
                    End Using
                Catch ex As Exception
                    log.Error(ex)
                Finally
                    bw.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' The dialog edits copies of the two options, and they are copied back only on OK. The
        ''' values reach disk only when SaveSettings is called.
        ''' </summary>
        Public Sub ShowOptions()
            Using d As New DeviceLoaderOptions
                d.WaitTime = Me.ApplicationOptions.WaitTime
                d.ShowFileNameOnly = Me.ApplicationOptions.ShowFileNameOnly
                If d.ShowDialog(_view) = DialogResult.OK Then
                    Me.ApplicationOptions.WaitTime = d.WaitTime
                    Me.ApplicationOptions.ShowFileNameOnly = d.ShowFileNameOnly
                End If
            End Using
        End Sub

        Private Shared Function CompressData(doc As XmlDocument) As Byte()
            Try
                Using ms As New MemoryStream
                    Using gzs As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Compress)
                        doc.Save(gzs)
                        ' Closing the gzip stream flushes the final compressed block and trailer
                        ' before the bytes are read. MemoryStream.ToArray still works after the
                        ' underlying stream has been closed by it.
                        gzs.Close()
                    End Using
                    Dim outdata() As Byte = ms.ToArray
                    ms.Close()
                    Return outdata
                End Using
            Catch ex As Exception
                ' Any failure yields Nothing instead of an exception, so the caller must handle a
                ' missing result.
                Return Nothing
            End Try
        End Function

        Private Shared Function DecompressData2XML(data() As Byte) As XmlDocument
            Try
                Dim docOut As New XmlDocument
                ' With no resolver, external references in the loaded document, such as DTD or
                ' entity URLs, are not fetched.
                docOut.XmlResolver = Nothing
                Using ms As New MemoryStream(data)
                    Using gzs As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Decompress)
                        docOut.Load(gzs)
                        gzs.Close()
                    End Using
                    ms.Close()
                End Using
                Return docOut
            Catch ex As Exception
                ' Returns Nothing for any failure, for example data that is not in gzip format or
                ' does not decompress to well-formed XML.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the requested special folder joined with a fixed vendor subfolder and APP_NAME,
        ''' creating it if needed. If creation fails, an error box is shown but the path is still
        ''' returned, so later file access in that folder can fail.
        ''' </summary>
        Private Shared Function GetSpecialFolderPath(specialFolder As Environment.SpecialFolder) As String
            Dim folder As String = Path.Combine("Basler Electric", APP_NAME)
            folder = Path.Combine(Environment.GetFolderPath(specialFolder), folder)
            If Not Directory.Exists(folder) Then
                Try
                    Directory.CreateDirectory(folder)
                Catch ex As Exception
                    CustomMessageBoxController.ShowMessage(String.Format("Directory could not be created:  {0}", folder), "",
                                         "Basler Loader Tool: File Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                End Try
            End If
            Return folder
        End Function


#End Region

    End Class

End Namespace
