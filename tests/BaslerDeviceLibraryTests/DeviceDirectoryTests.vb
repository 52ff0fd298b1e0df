''' <summary>The connection dialog's device directory is kept from one run to the next.</summary>
Public Class DeviceDirectoryTests

    <Fact>
    Public Sub DirectorySavedInOneRunIsRestoredInTheNext()
        ' A unique name keeps runs apart; the Finally block deletes its settings.
        Dim appName As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim entries As String() = {"Feeder 1;PCS-250;H2102;127.0.0.1;2102;;;;1", "Feeder 2;PCS-250;H2103;127.0.0.1;2103;;;;1"}

        Dim firstRun As New DeviceDirectoryConfigSettings(appName)
        firstRun.Initialize()
        ' A new name has no saved directory yet.
        Assert.Null(firstRun.Devices)
        firstRun.Devices = entries
        Assert.True(firstRun.Save())
        ' Ending this instance before a new one loads acts as a restart.
        firstRun.Destroy()

        Dim nextRun As New DeviceDirectoryConfigSettings(appName)
        nextRun.Initialize()
        Try
            Assert.Equal(entries, nextRun.Devices)
        Finally
            nextRun.Destroy()
            DeleteUserSettings(appName)
        End Try
    End Sub

End Class
