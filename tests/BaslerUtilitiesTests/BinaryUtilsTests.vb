''' <summary>
''' Conversions between the text the program keeps and the bytes a device sends for each key type.
''' </summary>
Public Class BinaryUtilsTests

    ''' <summary>
    ''' Bit0LocationOnLeft numbers bits from the first byte's high bit, so the low bit of 01 is bit
    ''' 7. With Bit0LocationOnRight the same bit is bit 0.
    ''' </summary>
    <Fact>
    Public Sub ValuesRoundTripThroughDeviceHex()
        ' INT32 text becomes eight hex digits, most significant first. 1234 is 0x4D2, padded to
        ' 000004D2, and reading it back gives 1234.
        Assert.Equal("000004D2", BinaryUtils.ConvertAsciiToHex("1234", DeviceDataType.INT32))
        Assert.Equal("1234", BinaryUtils.ConvertHexToAscii("000004D2", DeviceDataType.INT32))
        Assert.Equal("3F800000", BinaryUtils.ConvertAsciiToHex("1", DeviceDataType.Single))
        ' String keys map each character to its ASCII code: 41 for A and 42 for B.
        Assert.Equal("4142", BinaryUtils.ConvertAsciiToHex("AB", DeviceDataType.String))
        Assert.Equal("AB", BinaryUtils.ConvertHexToAscii("4142", DeviceDataType.String))
        ' SignedByte uses two's complement, so -1 is FF in both directions.
        Assert.Equal("FF", BinaryUtils.ConvertAsciiToHex("-1", DeviceDataType.SignedByte))
        Assert.Equal("-1", BinaryUtils.ConvertHexToAscii("FF", DeviceDataType.SignedByte))
    End Sub

    <Fact>
    Public Sub OtherTypeNamesConvertLikeTheirKind()
        Assert.Equal("000004D2", BinaryUtils.ConvertAsciiToHex("1234", DeviceDataType.IntegerNumber))
        Assert.Equal("0A", BinaryUtils.ConvertAsciiToHex("10", DeviceDataType.Unsigned8Bit))
        Assert.Equal(New Byte() {192, 168, 0, 10}, BinaryUtils.ConvertAsciiToByteArray("192.168.0.10", DeviceDataType.IPAddress))
    End Sub

    <Fact>
    Public Sub BadHexIsRefusedOrTrimmed()
        ' Four digits are fewer than INT32's eight, so the conversion is expected to throw.
        Assert.ThrowsAny(Of Exception)(Function() BinaryUtils.ConvertHexToAscii("04D2", DeviceDataType.INT32))
        Dim discarded As Integer
        ' The dash is not a hex digit. It is skipped and counted in discarded, leaving bytes 0A
        ' and 1B.
        Assert.Equal(New Byte() {&HA, &H1B}, BinaryUtils.HexToByteArray("0A-1B", discarded))
        Assert.Equal(1, discarded)
        ' With an odd digit count the last digit, C, is dropped and counted.
        Assert.Equal(New Byte() {&HAB}, BinaryUtils.HexToByteArray("ABC", discarded))
        Assert.Equal(1, discarded)
    End Sub

    <Fact>
    Public Sub BitNumbersFollowTheBitOrder()
        Assert.Equal(New Integer() {0}, BinaryUtils.GetSetBitsFromByteArray("0100", BinaryUtils.BitOrderingEnum.Bit0LocationOnRight))
        Assert.Equal(New Integer() {7}, BinaryUtils.GetSetBitsFromByteArray("0100", BinaryUtils.BitOrderingEnum.Bit0LocationOnLeft))
        ' In the left order, bits 8 to 15 are the second byte from its high bit down, so bit 9 is
        ' 40.
        Assert.Equal(New Byte() {0, &H40}, BinaryUtils.ToggleBitInByteArray(New Byte() {0, 0}, 9, BinaryUtils.BitOrderingEnum.Bit0LocationOnLeft))
    End Sub

    ' Buffer copies.

    <Fact>
    Public Sub NewBufferPutsTheCopyAtTheDestinationIndex()
        Assert.Equal(New Byte() {0, 0, 7, 8}, BinaryUtils.GetNewBuffer(New Byte() {7, 8}, 4, 0, 2))
    End Sub

End Class
