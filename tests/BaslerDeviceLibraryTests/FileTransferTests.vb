Imports System.IO

''' <summary>Firmware and file transfer: file keys sent and read back through BaseBEProtocol.</summary>
Public Class FileTransferTests

    ''' <summary>
    ''' A firmware file the run writes, larger than one packet, is sent to the device's file key
    ''' and arrives whole; reading the key back returns the same bytes.
    ''' </summary>
    <Fact>
    Public Sub FirmwareFileArrivesWholeAndReadsBack()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "DeviceLibraryTests_" & Guid.NewGuid().ToString("N") & ".fw")
        Dim image(4999) As Byte
        Dim random As New Random(2102)
        random.NextBytes(image)
        File.WriteAllBytes(path, image)
        Try
            Using sim As Simulator = StartSimulator()
                Dim proto As TestProtocol = Nothing
                Dim comm As BaseCommunications = OpenLink(sim, proto)
                Assert.True(proto.RequestEditKey(Args("Logon", Pair(LOGIN_KEY, LOGIN, DeviceDataType.String)), New BaseBEProtocol.RequestSaveArgs()))

                Dim firmware() As Byte = File.ReadAllBytes(path)
                Assert.True(proto.SendFile(Args("Firmware"), FILE_KEY, firmware))
                Assert.Equal(image, sim.Device.GetValue(CUInt(FILE_KEY)))

                Dim readBack() As Byte = Nothing
                Assert.True(proto.ReadFile(Args("Read file"), FILE_KEY, readBack))
                Assert.Equal(image, readBack)
                comm.Disconnect()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>Without a logon the device refuses the file, and nothing of it is kept.</summary>
    <Fact>
    Public Sub FileRefusedWithoutLogonIsNotKept()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)

            Assert.False(proto.SendFile(Args("Firmware"), FILE_KEY, New Byte() {1, 2, 3}))
            Assert.Null(sim.Device.GetValue(CUInt(FILE_KEY)))
            comm.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' A file sent with the transfer window runs in the window's worker, shows the bytes sent and
    ''' closes the window by itself; the file arrives whole.
    ''' </summary>
    <Fact>
    Public Sub FileSentThroughTheTransferWindowArrivesWhole()
        Dim image(2999) As Byte
        Dim random As New Random(2103)
        random.NextBytes(image)
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)
            Assert.True(proto.RequestEditKey(Args("Logon", Pair(LOGIN_KEY, LOGIN, DeviceDataType.String)), New BaseBEProtocol.RequestSaveArgs()))

            Using view As New SimpleFileTransferView()
                view.Initialize()
                Assert.True(proto.SendFile(Args("File"), FILE_KEY, image, view:=view))
                Assert.False(view.Visible)
                Assert.Equal(IStatusView.StatusMessages.Success, view.Status)
                Assert.Equal(image.Length, view.uiProgress.Maximum)
            End Using
            Assert.Equal(image, sim.Device.GetValue(CUInt(FILE_KEY)))
            comm.Disconnect()
        End Using
    End Sub

    ''' <summary>A transfer window asked for a cancel button has its Cancel button enabled.</summary>
    <Fact>
    Public Sub TransferWindowAskedForACancelButtonEnablesIt()
        Using view As New SimpleFileTransferView()
            view.Initialize()
            view.InitializeStatus(showCancelButton:=True)
            Assert.True(view.uiCancelButton.Enabled)
        End Using
    End Sub

End Class
