' Round-trips bytes through LZ78Tools.Compress and Expand, which take and return streams. ReadAll
' drains a returned stream into an array, and an empty input must expand to zero bytes.
Imports System.IO
Imports System.Text

''' <summary>
''' The 9-bit dictionary coder used for splash screen images.
''' </summary>
Public Class LZ78ToolsTests

    Private Shared Function ReadAll(ByVal s As Stream) As Byte()
        Using copy As New MemoryStream()
            s.CopyTo(copy)
            Return copy.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub CompressedTextExpandsToTheSameBytes()
        ' The repeated substrings make later codes refer back to dictionary entries built earlier
        ' in the stream.
        Dim text As Byte() = Encoding.ASCII.GetBytes("ABABABA TOBEORNOTTOBEORTOBEORNOT")

        Dim compressed As Byte() = ReadAll(LZ78Tools.Compress(New MemoryStream(text)))
        Dim expanded As Byte() = ReadAll(LZ78Tools.Expand(New MemoryStream(compressed)))

        Assert.Equal(text, expanded)
    End Sub

    <Fact>
    Public Sub EmptyStreamExpandsToNothing()
        ' The CType casts expect both results to be MemoryStream instances.
        Dim compressed As Byte() = CType(LZ78Tools.Compress(New MemoryStream()), MemoryStream).ToArray()

        Assert.Empty(CType(LZ78Tools.Expand(New MemoryStream(compressed)), MemoryStream).ToArray())
    End Sub

End Class
