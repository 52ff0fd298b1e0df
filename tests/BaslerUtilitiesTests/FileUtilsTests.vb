' Checks that CreateTextFile writes the text to a path already ending in .log and leaves the ByRef
' target as given.
Imports System.IO

''' <summary>
''' Text files written for the event log and exports.
''' </summary>
Public Class FileUtilsTests

    <Fact>
    Public Sub TextFileKeepsTheExtensionItWasGiven()
        Dim logFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".log")
        Dim target As String = logFile
        Try
            FileUtils.CreateTextFile("event", target)

            Assert.Equal(logFile, target)
            Assert.Equal("event", File.ReadAllText(logFile))
        Finally
            File.Delete(logFile)
            ' The .txt variant is deleted too, so nothing is left behind if an extension was
            ' added.
            File.Delete(logFile & ".txt")
        End Try
    End Sub

End Class
