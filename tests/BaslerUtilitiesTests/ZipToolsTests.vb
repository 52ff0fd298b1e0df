' Exercises ZipTools: compressing and restoring byte arrays, building a zip from files and
' extracting it, skipping entries whose names climb out of the target folder, and reading a file
' another handle holds open. xUnit creates a new instance for each test. The constructor gives
' each test its own folder under the temp path, and Dispose deletes it recursively afterwards.
Imports System.IO
Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Compression of logic diagrams and zip archives of files.
''' </summary>
Public Class ZipToolsTests
    Implements IDisposable

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ziptools-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    <Fact>
    Public Sub ByteArrayRoundTrip()
        ' 5000 repeated characters compress well, so the packed form must be shorter than the
        ' input.
        Dim data As Byte() = Encoding.ASCII.GetBytes(New String("x"c, 5000) & "<Diagram/>")
        Dim packed As Byte() = ZipTools.CompressByteArray(data)
        Assert.True(packed.Length < data.Length)
        Assert.Equal(data, ZipTools.DecompressByteArray(packed))
    End Sub

    <Fact>
    Public Sub ZipFileRoundTrip()
        Dim source As String = Path.Combine(_dir, "settings.txt")
        File.WriteAllText(source, "Key=1")
        Dim archive As String = Path.Combine(_dir, "files.zip")
        ZipTools.CreateZipFile(archive, New String() {source})

        Dim outFolder As String = Path.Combine(_dir, "out")
        ZipTools.ExtractZipFile(archive, outFolder)
        Assert.Equal("Key=1", File.ReadAllText(Path.Combine(outFolder, "settings.txt")))
    End Sub

    <Fact>
    Public Sub ExtractSkipsEntriesOutsideTheFolder()
        Dim archive As String = Path.Combine(_dir, "bad.zip")
        Using zip As New ZipOutputStream(File.Create(archive))
            ' The entry ../escaped.txt would resolve to _dir, the parent of the out folder.
            ' Extraction is expected to skip it while still writing inside.txt.
            For Each name As String In {"../escaped.txt", "inside.txt"}
                zip.PutNextEntry(New ZipEntry(name))
                zip.Write(New Byte() {65}, 0, 1)
                zip.CloseEntry()
            Next
        End Using

        Dim outFolder As String = Path.Combine(_dir, "out")
        ZipTools.ExtractZipFile(archive, outFolder)
        Assert.True(File.Exists(Path.Combine(outFolder, "inside.txt")))
        ' Both the parent folder and the out folder are checked, so the entry is neither written
        ' outside nor kept under a trimmed name.
        Assert.False(File.Exists(Path.Combine(_dir, "escaped.txt")))
        Assert.False(File.Exists(Path.Combine(outFolder, "escaped.txt")))
    End Sub

    <Fact>
    Public Sub AFileThatAnotherReaderHasOpenIsRead()
        Dim source As String = Path.Combine(_dir, "open.txt")
        File.WriteAllText(source, "Key=1")
        ' This handle shares reading only, so the read succeeds only if ReadFileToByteArray asks
        ' for read access and allows other readers.
        Using File.Open(source, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Equal(Encoding.ASCII.GetBytes("Key=1"), ZipTools.ReadFileToByteArray(source))
        End Using
    End Sub

End Class
