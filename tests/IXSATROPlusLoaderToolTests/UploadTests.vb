Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' The loader's upload job to the device stand-in on 127.0.0.1: a Load Share Module settings file with
''' values of its own goes to the device, which then holds them, and the read-back is saved to a new file.
''' The job runs in LoaderHost, started from bin/ like the loader itself.
''' </summary>
Public Class UploadTests
    Implements IDisposable

    Private Const DEVICE_NAME As String = "Load Share Module"
    Private Const PASSWORD As String = "SETPW"
    ''' <summary>A setting the device takes (IP settings), given a value other than its default.</summary>
    Private Const CHANGED_SETTING As String = "Gateway"
    Private Const CHANGED_VALUE As String = "192.168.0.254"
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "IXSATROPlusLoaderToolUpload_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_dir, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Shared ReadOnly Property BinFolder As String
        Get
            Return Path.GetDirectoryName(GetType(UploadTests).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' A new settings file made and saved by the plug-in's own domain, with changedName set to
    ''' changedValue. Returns the device key of each IP address setting with the file's value.
    ''' </summary>
    Private Shared Function WriteSettingsFile(file As String, changedName As String, changedValue As String) As Dictionary(Of UInteger, String)
        Dim domain As BaseDomain = (New Basler.IXSATRO.LoadShareModule.Startup).CreateDomain()
        domain.DefaultDatabasePath = Path.Combine(BinFolder, "Data")
        domain.BaseStartup(Nothing, False)
        domain.Dac.SettingsFileData.Settings.SaveSetting(changedName, changedValue)
        domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
        Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

        Dim addresses As New Dictionary(Of UInteger, String)
        Dim address As IPAddress = Nothing
        For Each setting As SettingsCollection.SettingItem In domain.Dac.SettingsFileData.Settings.SettingItems
            Dim key As String = domain.GetSettingKey(setting.Name)
            If Not String.IsNullOrEmpty(key) AndAlso setting.Data.Count(Function(c) c = "."c) = 3 AndAlso IPAddress.TryParse(setting.Data, address) Then
                addresses(UInteger.Parse(key)) = setting.Data
            End If
        Next
        domain.Destroy()
        Return addresses
    End Function

    <Fact>
    Public Sub UploadSendsTheFilesValuesToTheDevice()
        Dim file As String = Path.Combine(_dir, "lsm.bstx")
        Dim readBack As String = Path.Combine(_dir, "read back")
        Dim addresses = WriteSettingsFile(file, CHANGED_SETTING, CHANGED_VALUE)
        Assert.Contains(CHANGED_VALUE, addresses.Values)
        Directory.CreateDirectory(Path.Combine(_dir, "store"))

        Using sim = DeviceSimulator.Simulator.Start({"--quiet", "--model", DEVICE_NAME, "--port", "0", "--discovery-port", "-1",
                                                     "--dat", Path.Combine(BinFolder, "Data", "LoadShareModule.dat"),
                                                     "--login", PASSWORD & "=7"})
            ' The loader checks the device's model; no plug-in is activated by it.
            sim.Device.AnswersModelName = True
            Dim start As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName) With {
                .Arguments = String.Join(" ", {Path.Combine(BinFolder, "IXSATROPlusLoaderToolTests.LoaderHost.exe"), Path.Combine(_dir, "store"),
                                               file, sim.Server.Port.ToString(), PASSWORD, readBack, DEVICE_NAME}.Select(Function(a) """" & a & """")),
                .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = BinFolder}
            Dim output As String
            Using p As Process = Process.Start(start)
                output = p.StandardOutput.ReadToEnd()
                Assert.True(p.WaitForExit(180000), "the loader did not end")
            End Using
            Assert.Contains("Successfully sent settings file to device.", output)

            ' The device holds the file's values (an IP address is kept as its four bytes).
            For Each setting In addresses
                Assert.Equal(IPAddress.Parse(setting.Value).GetAddressBytes(), sim.Device.GetValue(setting.Key))
            Next
        End Using

        ' The read-back was saved under the entry's file name in the chosen folder.
        Dim saved As New DataFile()
        Assert.True(saved.OpenDataFile(Path.Combine(readBack, "lsm.bstx"), DataFileInfo.DataFileDataType.SettingsFile))
        Assert.Equal(DEVICE_NAME, saved.SettingsFileData.SettingsFileInfo.DeviceName)
    End Sub

End Class
