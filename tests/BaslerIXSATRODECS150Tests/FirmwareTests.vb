Imports System.IO
Imports USBIOCOMInterOp

''' <summary>Comm > Upload Device Files with a DECS-150 firmware package, to the USB boot loader stand-in.</summary>
Public Class FirmwareTests

    ''' <summary>A device package holding one first-generation application image.</summary>
    Private Shared Function MakePackage(image() As Byte) As String
        Return DevicePackage.MakePackage("DECS-150", "app.shx", "DECS-150 Application",
            "<type>Firmware</type><id>UploadFirmware</id><firmware_type>" & CInt(IDeviceData.ProductTypes.ColdFireGenI) &
            "</firmware_type><version>1.01.00.00.01</version>", image)
    End Function

    ''' <summary>
    ''' The user opens the package in the uploader the shell starts, checks its file, uploads it and picks USB; the
    ''' device is already in its boot loader. The boot loader gets the echo poll and version request, then erase,
    ''' program, the file's bytes and the reboot, and the uploader reports success.
    ''' </summary>
    <Fact>
    Public Sub UploadDeviceFiles_SendsTheImageToTheUsbBootLoader()
        ' Three 132-byte records (128 data bytes and a 4-byte checksum each, as the file stores them).
        Dim image(3 * 132 - 1) As Byte
        Dim random As New Random(150)
        random.NextBytes(image)
        Dim package As String = MakePackage(image)
        Environment.SetEnvironmentVariable(BootLoaderStandIn.ImageBytesVariable, image.Length.ToString())
        Dim domain As Domain = OpenNew()
        ' The shell hands each plug-in the list of device types it knows (MainShell.AvailableDevices).
        Dim shellVersion As New ShellVersionCheck()
        domain.AvailableDevices = New AvailableDevices()
        domain.AvailableDevices.Add(shellVersion.Name, shellVersion.Conn_IPPort)
        Dim status As New List(Of String)
        Try
            Using closer As New DialogCloser()
                ' Each step runs from the form's own message queue, so the dialogs it opens are answered too.
                closer.Handle("DevicePackageView", Sub(f) f.BeginInvoke(New MethodInvoker(
                    Sub()
                        closer.FileName = package
                        Click(Find(Of Control)(f, "uiOpenPackage"))
                        Dim files = Find(Of Basler.IXSATRO.CustomControls.HMICheckedTreeView)(f, "uiPackageFiles")
                        files.Nodes(0).Checked = True
                        Click(Find(Of Control)(f, "uiUploadButton"))
                        status.AddRange(Find(Of ListBox)(f, "uiStatusList").Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                        Click(Find(Of Control)(f, "uiClose"))
                    End Sub)))
                closer.Handle("ConnectionView", Sub(f) f.BeginInvoke(New MethodInvoker(
                    Sub()
                        Find(Of RadioButton)(f, "uiUsbDirect").Checked = True
                        Click(Find(Of Control)(f, "uiConnect"))
                    End Sub)))
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadDeviceFiles)
                Console.WriteLine("firmware upload: " & String.Join(" | ", closer.Texts.Concat(status)))
            End Using

            Dim expected As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("?Hello" & vbLf & "VEP"))
            expected.AddRange(image)
            expected.AddRange(Text.Encoding.ASCII.GetBytes("R"))
            Assert.Equal(expected.ToArray(), BootLoaderStandIn.Received)
            Assert.Equal(1, status.Count)
            Assert.Contains(StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.FirmwareSendSuccess), status(0))
        Finally
            Environment.SetEnvironmentVariable(BootLoaderStandIn.ImageBytesVariable, Nothing)
            File.Delete(package)
            domain.MainView.Close()
        End Try
    End Sub

End Class
