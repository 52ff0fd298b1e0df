''' <summary>
''' How a device key's value is coded on the wire; BinaryUtils converts between the text the
''' program keeps and the bytes the device sends for each kind. The values are stored as numbers
''' in settings files and device databases, so the first twelve members keep their numbers.
''' Later members are other names the callers use for the same kinds.
''' </summary>
Public Enum DeviceDataType
    [Byte] = 0
    SignedByte = 1
    UINT16 = 2
    INT16 = 3
    UINT32 = 4
    INT32 = 5
    [Single] = 6
    [Double] = 7
    [String] = 8
    FileStream = 9
    ByteArray = 10
    ''' <summary>Dotted IPv4 text, four bytes on the wire.</summary>
    IPAddress = 11

    ' Text
    AsciiString = [String]
    ASCII = [String]
    DataString = [String]
    Text = [String]
    cString = [String]
    MultilineString = [String]
    Character = [String]
    Version = [String]
    EthernetModel = [String]
    ProgramCCData = [String]
    ' Floating point
    IEEESingle = [Single]
    _Float = [Single]
    ddtFloat = [Single]
    ddtSingle = [Single]
    SingleDecimal = [Single]
    _Double = [Double]
    DoubleDecimal = [Double]
    ' Integers
    UINT8 = [Byte]
    Unsigned8Bit = [Byte]
    UnsignedChar = [Byte]
    DataByte = [Byte]
    Action = [Byte]
    Word = UINT16
    UnsignedInteger = UINT32
    uint64 = UINT32
    NumericType = UINT32
    Unknown = UINT32
    IntegerNumber = INT32
    [Long] = INT32
    DEC = INT32
    ' Raw bytes as hex text
    File = FileStream
    Binary = ByteArray
    cBinary = ByteArray
    BITSTRING = ByteArray
    INTEGER_BITSTRING = ByteArray
End Enum
