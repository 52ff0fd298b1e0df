Imports System.IO

Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Zip.Compression.Streams


Public Class ZipTools

    'This buffersize will be used for reading a file and to unzip the files.
    Private Const BUFFERSIZE As Integer = 4096

#Region "Zipped ByteArray Members"

    ''' <summary>
    ''' Compress using a byte array
    ''' </summary>
    ''' <returns>Compressed byte array</returns>
    Public Shared Function CompressByteArray(ByVal byteArray As Byte()) As Byte()
        Using ms As New MemoryStream()
            Dim ReadThreadDeflater As New ICSharpCode.SharpZipLib.Zip.Compression.Deflater(ICSharpCode.SharpZipLib.Zip.Compression.Deflater.BEST_COMPRESSION)

            Dim deflaterStream As DeflaterOutputStream = New DeflaterOutputStream(ms, ReadThreadDeflater)
            Try

                deflaterStream.Write(byteArray, 0, byteArray.Length)
                deflaterStream.Finish()
                'provide compressed array 
                Return ms.ToArray()
            Catch e As Exception
                Throw
            Finally
                ' Clean up.
                deflaterStream.Close()
                ms.Close()
            End Try

        End Using
    End Function
    ''' <summary>
    ''' Decompress the byte array
    ''' </summary>
    ''' <returns>decompressed byte array</returns>
    Public Shared Function DecompressByteArray(ByVal byteArray As Byte()) As Byte()

        Dim data() As Byte = New [Byte](BUFFERSIZE - 1) {}
        Using ms As New MemoryStream()
            Using ds As New InflaterInputStream(New MemoryStream(byteArray))

                Try
                    While True
                        Dim readCount As Integer = ds.Read(data, 0, data.Length)
                        If readCount <= 0 Then
                            Exit While
                        End If
                        ms.Write(data, 0, readCount)

                    End While
                    Return ms.ToArray()
                Catch e As Exception
                    Throw
                Finally
                    ' Clean up.
                    ds.Close()
                    ms.Close()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Read the file into a byte array.
    ''' </summary>
    ''' <param name="fileName">File name</param>
    Public Shared Function ReadFileToByteArray(ByVal fileName As String) As Byte()
        Dim fs As FileStream = Nothing

        Using ms As New MemoryStream
            Try

                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)

                ' Read the file into a byte array.
                Dim bytes(CInt(fs.Length - 1)) As Byte
                fs.Read(bytes, 0, bytes.Length)
                Return bytes

            Catch ex As Exception
                Throw
            Finally
                If fs IsNot Nothing Then fs.Close()
                ms.Close()
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Write output to FileStream to write byteArray to file
    ''' </summary>
    ''' <param name="filename">Name of the destination file</param>
    ''' <param name="fileData">Byte array data</param>
    ''' <returns>True if file was written, False if an exception was caught.</returns>
    Public Shared Function WriteByteArrayToFile(ByVal filename As String, ByVal fileData As Byte()) As Boolean


        Dim fstream As FileStream = Nothing
        Try

            fstream = New FileStream(filename, FileMode.Create)
            fstream.Write(fileData, 0, fileData.Length)
            fstream.Flush()
            Return True

        Catch ex As Exception
            Return False
        Finally
            If fstream IsNot Nothing Then fstream.Close()
        End Try
    End Function
#End Region

#Region "Zipped Files Members"

    ''' <summary>
    ''' Take the array of filenames and compress them into a single ZipFile. Filenames shoudl reference
    ''' the full path of the file.
    ''' </summary>
    ''' <param name="outPathname">Name of ZipFile to be created.</param>
    ''' <param name="contents">Array of files to be zipped up.</param>
    Public Shared Sub CreateZipFile(ByVal outPathname As String, ByVal contents As String())
        Dim fsOut As FileStream = File.Create(outPathname)
        Dim zipStream As New ZipOutputStream(fsOut)
        Try

        zipStream.SetLevel(3)       '0-9, 9 being the highest level of compression

        'Each file to be zipped
        For Each fullFileName As String In contents
            ' file name
            Dim fi As New FileInfo(fullFileName)
            ' Make a ZipEntry with the file name (and time)
            Dim zEntry As New ZipEntry(fi.Name)
            zEntry.DateTime = DateTime.Now
            zipStream.UseZip64 = UseZip64.Off
            ' Now put the file into the zip file
            zipStream.PutNextEntry(zEntry)

            ' Now read the file into the zip.
            Dim data(BUFFERSIZE - 1) As Byte
            Using readStream As FileStream = File.OpenRead(fullFileName)
                StreamUtils.Copy(readStream, zipStream, data)
            End Using
            zipStream.CloseEntry()
        Next

        Finally
        ' Set the output stream to be closed when the zip file is closed.
        zipStream.IsStreamOwner = True
        zipStream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Take a zipped file and extract the contents to a specific directory.  Assumes that filename is the full path
    ''' for stream output.  Only files are extracted. Ignore Directory Information.
    ''' </summary>
    ''' <param name="archiveFilenameIn">ZipFile to be extracted</param>
    ''' <param name="outFolder">Destination folder where files should be extracted.</param>
    Public Shared Sub ExtractZipFile(ByVal archiveFilenameIn As String, ByVal outFolder As String)
        Dim fs As FileStream = Nothing
        Dim zf As ZipFile = Nothing

        Try

            fs = File.OpenRead(archiveFilenameIn)
            zf = New ZipFile(fs)
            For Each item As ZipEntry In zf        'Each entry to be decompressed
                If item.IsFile Then                     'Is it a file? (No unzipping directory info)
                    Dim entryFileName As String = item.Name
                    Dim fullZipToPath As String = Path.Combine(outFolder, entryFileName)
                    If Not IsInsideFolder(outFolder, fullZipToPath) Then
                        Continue For
                    End If
                    Dim buffer(BUFFERSIZE - 1) As Byte
                    Dim zipStream As Stream = zf.GetInputStream(item)
                    Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)

                    If directoryName.Length > 0 Then                        'If directory info is >0
                        Directory.CreateDirectory(directoryName)
                    End If

                    Using writeStream As FileStream = File.Create(fullZipToPath)
                        StreamUtils.Copy(zipStream, writeStream, buffer)        'Write the file out.
                    End Using
                End If
            Next
        Finally

            If zf IsNot Nothing Then
                zf.IsStreamOwner = True
                zf.Close()
            ElseIf fs IsNot Nothing Then
                fs.Close()
            End If

        End Try

    End Sub

    Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal targetPath As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
        If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            baseFull &= Path.DirectorySeparatorChar
        End If
        Return Path.GetFullPath(targetPath).StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

#End Region

End Class
