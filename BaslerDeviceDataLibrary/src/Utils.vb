Imports Basler.Utilities

''' <summary>
''' File and log helpers of the device-data parsers.
''' </summary>
Friend Class Utils

    ''' <summary>Writes the bytes to the file, replacing it (FileUtils.CreateFile).</summary>
    Public Shared Sub CreateFile(ByVal data() As Byte, ByVal fileNameAndPath As String)
        FileUtils.CreateFile(data, fileNameAndPath)
    End Sub

    ''' <summary>Sends a parser message to the event log.</summary>
    Public Shared Sub WriteDeviceDataLibraryLog(ByVal message As String)
        EventUtils.AddEventToEventLog(String.Format("DeviceDataLibrary: {0}", message))
    End Sub

End Class
