Imports System.IO
Imports Basler.Communications
Imports Xunit

''' <summary>
''' The serial framing of Basler.Communications: a frame is SOF, OPTIONS, data, CRC-16, EOF, with
''' SOF, EOF and ESC bytes inside stuffed behind an ESC.
''' </summary>
Public Class FramingTests

    ''' <summary>
    ''' Undoes the stuffing the way SerialProtocolFraming reads a frame: byte by byte through
    ''' IsEndOfFrame until the EOF, the byte after an ESC taken as it is.
    ''' </summary>
    Private Shared Function ReadFrameAsTheReceiverDoes(ByVal frame() As Byte) As Byte()
        Dim stream As New MemoryStream()
        Dim escaped As Boolean = False
        For Each value As Byte In frame
            If escaped Then
                stream.WriteByte(value)
                escaped = False
            ElseIf ProtocolFramingMethods.IsEndOfFrame(value, stream, escaped) Then
                Exit For
            End If
        Next
        Return stream.ToArray()
    End Function

    <Fact>
    Public Sub FrameWithSpecialBytesRoundTripsAndCrcGuardsIt()
        Dim data() As Byte = {&H80, 0, 0, 6, &HA5, &H5A, &H55, 8, &H55, &H55}
        Dim frame() As Byte = Nothing
        Assert.True(ProtocolFramingMethods.FormatFrame(data, frame, 1, ProtocolFramingMethods.OptionTypes.DataFrame))

        ' Only the first and last bytes may be a bare SOF or EOF; every special byte inside is escaped.
        Assert.Equal(ProtocolFramingMethods.SOF, frame(0))
        Assert.Equal(ProtocolFramingMethods.EOF, frame(frame.Length - 1))
        For i As Integer = 1 To frame.Length - 2
            If frame(i) = ProtocolFramingMethods.SOF OrElse frame(i) = ProtocolFramingMethods.EOF Then
                Assert.Equal(ProtocolFramingMethods.ESC, frame(i - 1))
            End If
        Next

        Dim received() As Byte = ReadFrameAsTheReceiverDoes(frame)
        Dim payload() As Byte = Nothing
        Dim options As Byte
        Assert.True(New ProtocolFramingMethods().ParseFrame(CType(received.Clone(), Byte()), payload, options))
        Assert.Equal(data, payload)
        Assert.Equal(CByte(1), options)

        ' A changed data byte no longer matches the CRC.
        received(3) = received(3) Xor CByte(1)
        Assert.False(New ProtocolFramingMethods().ParseFrame(received, payload, options))

        ' The device must compute the same check: CRC-16/MODBUS, low byte first ("123456789" gives &H4B37).
        Assert.Equal(New Byte() {&H37, &H4B}, Crc.GetCrc16(Text.Encoding.ASCII.GetBytes("123456789")))
    End Sub

End Class
