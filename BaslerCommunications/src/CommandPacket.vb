#Region "Class CommandPacket"
''' <summary>
''' All methods are Shared and keep no state. Errors are logged and returned as False, except in
''' ParsePacketKVPairs and ParseKeyValuePair, which rethrow to the caller.
''' </summary>
Public Class CommandPacket

#Region "All Subclasses Used in the CommandPacket Class"
    ''' <summary>
    ''' Specifies the bitmasks used for the extracting and masking the 32-bit Command flag.
    ''' </summary>
    Public Const FLAG_MASK As Integer = &HFFFF0000
    ''' <summary>
    ''' Specifies the bitmask used for extracting only the 16-bit Command value from a 32-bit Command flag.
    ''' </summary>
    Public Const COMMAND_MASK As Integer = &HFFFF
    ''' <summary>
    ''' Specifies whether this packet is a keep alive packet (Kmod=1). 
    ''' </summary>
    Public Const KEEP_ALIVE_PACKET_MASK = &H20000
    ''' <summary>
    ''' Specifies whether this packet is the last response packet of the success received in response to the transactionID (FinalPacket=1).
    ''' </summary>
    Public Const RESPONSE_FINAL_PACKET_MASK = &H800000
    ''' <summary>
    ''' Specifies whether transaction ended in error (Error=1). 
    ''' </summary>
    Public Const RESPONSE_ERROR_MASK = &H10000
    ''' <summary>
    ''' Specifies whether it is the last request/response packet (FinalPacket=1). 
    ''' </summary>
    Public Const REQUEST_FINAL_PACKET_MASK = &H80000000

    ''' <summary>
    ''' Specifies the 16-bit maximum transaction value that the transaction ID can reach.
    ''' </summary>
    ''' <remarks>
    ''' This will also be an invalid transaction ID since a transaction ID must be less than 65535.
    ''' </remarks>
    Public Const INVALID_TRANSACTION As Integer = &HFFFF
    ''' <summary>
    ''' Specifies the NULL Key value. 
    ''' </summary>
    ''' <remarks>
    ''' This key is used for Versioning, Meter Data, Instance Numbering, Active Link Message, and other purposes 
    ''' which do not require a real parameter key mapped to it.
    ''' </remarks>
    Public Const NULL_KEY As String = "0"

    ''' <summary>
    ''' Specifies the 32-bit value that contains the command as well as the flag.
    ''' </summary>
    ''' <remarks>
    ''' The first two bytes are the Command which contains the 16-bit Commands value,
    ''' and the last two bytes are the Flags which contains the 16-bit ("popcorn")Response value.
    ''' </remarks>
    Public Enum Commands
        ''' <summary>
        ''' These values fill the low 16 bits of the 32-bit command word. ParseCommandHeader
        ''' rejects Unknown (0).
        ''' </summary>
        Unknown = 0
        Read = 1
        Edit = 2
        MeterPacketHi = 3
        MeterPacketHiMed = 4
        MeterPacketHiLow = 5
        ProtoEcho = 6
        ModelName = 7
        ' The names the metering callers use: the three punts ask for the high, high+medium and
        ' high+low rate metering packets; a general interrogation reads the keys it lists.
        HiPeriodPunt = MeterPacketHi
        MedPeriodPunt = MeterPacketHiMed
        LoPeriodPunt = MeterPacketHiLow
        GeneralInterrogation = Read
    End Enum

    ''' <summary>
    ''' Specifies the 32-bit value that contains the command as well as the flag.
    ''' </summary>
    <Flags()> _
    Public Enum ResponseFlags
        ''' <summary>
        ''' Response bits sit above the 16-bit command: Error &amp;H10000, KeepAlive
        ''' &amp;H20000, KvpOptions &amp;H40000 (the 262144 below) and FinalPacket &amp;H800000.
        ''' </summary>
        None = 0

        ' Popcorn Flag Bits
        '1040    Invalid command received through USB
        '101X    Received error "OK2SEND" from UART
        '102X    Received reply garbage bytes from UART
        '104X    Received error "OK2SEND" from Daisy Bus
        '105X    Received reply garbage bytes from Daisy Bus

        ''' <summary>
        ''' Specifies whether transaction ended in error (Error=1)
        ''' </summary>
        ErrorFlag = CommandPacket.RESPONSE_ERROR_MASK

        ''' <summary>
        ''' Specifies whether this packet is a keep alive packet (Kmod=1)
        ''' </summary>
        KeepAliveFlag = CommandPacket.KEEP_ALIVE_PACKET_MASK

        ''' <summary>
        ''' Specifies whether kvp has option (hasOption=1)
        ''' </summary>
        KvpOptions = 262144

        ''' <summary>
        ''' Specifies whether this is the final response packet (FinalPacket=1).
        ''' </summary>
        FinalPacket = CommandPacket.RESPONSE_FINAL_PACKET_MASK
    End Enum

    ''' <summary>
    ''' Specifies the 32-bit value that contains the command as well as the flag.
    ''' </summary>
    <Flags()> _
    Public Enum RequestFlags
        ''' <summary>
        ''' Request flags use the top byte, from &amp;H1000000 up to FinalPacket at bit 31,
        ''' clear of the command and response bits.
        ''' </summary>
        None = 0

        Name = &H1000000
        Key = &H2000000
        KvpOptions = &H4000000

        ''' <summary>
        ''' Specifies whether this is the final request packet (FinalPacket=1).
        ''' </summary>
        FinalPacket = CommandPacket.REQUEST_FINAL_PACKET_MASK
    End Enum

    ''' <summary>
    ''' Specifies that the buffer represents a transmit/receive buffer
    ''' </summary>
    Public Enum IOBufferType
        Transmit
        Receive
    End Enum

    ''' <summary>
    ''' Specifies the options for the Key-Value Pair.
    ''' </summary>
    <Flags()> _
    Public Enum KvpOptionFlags
        ''' <summary>
        ''' These travel as a 16-bit field, so no member may go above &amp;H8000.
        ''' </summary>
        None = 0

        ''' <summary>
        ''' Specifies whether the size of the data is valid
        ''' </summary>
        SizeOfData = &H1

        ''' <summary>
        ''' Specifies whether to ignore the size of the data
        ''' </summary>
        IgnoreSizeOfData = &H2

        Reserved3 = &H4
        Reserved4 = &H8
        Reserved5 = &H10
        Reserved6 = &H20
        Reserved7 = &H40
        Reserved8 = &H80
        Reserved9 = &H100
        Reserved10 = &H200
        Reserved11 = &H400
        Reserved12 = &H800
        Reserved13 = &H1000
        Reserved14 = &H2000
        Reserved15 = &H4000

        ' more options
        MoreOptions = &H8000
    End Enum

    ''' <summary>
    ''' Specifies the number of bytes for each associated packet field.
    ''' </summary>
    Public Structure NumOfBytes
        Public Count As Integer
        Public Const COMMAND As Integer = 4
        Public Const KEY As Integer = 4
        Public Const KEY_LENGTH As Integer = 2
        Public Const KEY_FLAGS As Integer = 0
        Public Const ERROR_CODE As Integer = 4
        Public Const ERROR_LENGTH As Integer = 2
        Public Const TIME_MS As Integer = 4
        Public Const LENGTH As Integer = 2
        Public Const TRANS_ID As Integer = 2
        Public Const COMMAND_AND_TRANSID As Integer = 6
        ''' <summary>
        ''' Equals COMMAND + TRANS_ID + LENGTH. The methods use the literal 8 for this size, so
        ''' both must change together.
        ''' </summary>
        Public Const COMMAND_HEADER As Integer = 8

        ''' <summary>
        ''' Specifies the number of bytes for the key length and key.
        ''' </summary>
        Public Const LENGTH_AND_KEY As Integer = 6

        ''' <summary>
        ''' Specifies the number of bytes for the error length and the error code.
        ''' </summary>
        Public Const LENGTH_AND_ERROR As Integer = 6

        ''' <summary>
        ''' Specifies the number of bytes for the option flags.
        ''' </summary>
        Public Const OPTION_FLAGS As Integer = 2

        ''' <summary>
        ''' Specifies the number of bytes for the Option length and flags.
        ''' </summary>
        Public Const LENGTH_AND_OPTION_FLAGS As Integer = 4
    End Structure

    ''' <summary>
    ''' This structure represents the Key-Value Pair object and serves as the
    ''' blueprint for this particular object.
    ''' </summary>
    Public Structure KeyValuePair

        ''' <summary>
        ''' Contains the length of the components (Length, Key, Option(optional), Value).
        ''' </summary>
        Public Length As UInt16

        ''' <summary>
        ''' Contains the unsigned 32-bit Key which identifies the parameter.
        ''' </summary>
        Public Key As UInt32

        ''' <summary>
        ''' Contains the Options (optional)
        ''' </summary>
        Public Options As KvpOptions

        ''' <summary>
        ''' Contains the actual value of the parameter.
        ''' </summary>
        Public Value() As Byte

        ''' <summary>
        ''' Indicates whether contains the Options (optional)
        ''' </summary>
        Public HasOptions As Boolean
    End Structure

    ''' <summary>
    ''' This structure represents the Options object and serves as the
    ''' blueprint for this particular object.
    ''' </summary>
    Public Structure KvpOptions
        ''' <summary>
        ''' Contains the length of the 2 options (Flags, Value).
        ''' </summary>
        Public Length As UInt16

        ''' <summary>
        ''' Contains the Options (optional)
        ''' </summary>
        Public Flags As KvpOptionFlags

        ''' <summary>
        ''' Contains the actual value of the option.
        ''' </summary>
        Public Value() As Byte
    End Structure

    ''' <summary>
    ''' This structure represent the 16-bit packets which can then be 
    ''' piped into classes for more information.
    ''' </summary>
    Public Structure LengthAndValue
        ''' <summary>
        ''' Contains the length of the Key-Value pair.
        ''' </summary>
        Public Length As UInt16

        ''' <summary>
        ''' Contains the actual value of the packet.
        ''' </summary>
        ''' <remarks>This value represents the Key-Value pair object which
        ''' contains the overall payload.</remarks>
        Public Value() As Byte
    End Structure

    ''' <summary>
    ''' This structure represents the Command header object and serves as the
    ''' blueprint for this particular object.
    ''' </summary>
    Public Structure CommandHeader

        ''' <summary>
        ''' Specifies the Command Number which represents the Transaction ID.
        ''' </summary>
        Public TransactionID As UInt16

        ''' <summary>
        ''' Specifies the length of the Command Header.
        ''' </summary>
        Public TotalLength As UInt16

        ''' <summary>
        ''' Specifies the command type.
        ''' </summary>
        Public Command As Commands

        ''' <summary>
        ''' Specifies the request flag type.
        ''' </summary>
        Public RequestFlag As RequestFlags

        ''' <summary>
        ''' Specifies the response flag type.
        ''' </summary>
        Public ResponseFlag As ResponseFlags
    End Structure

    ''' <summary>
    ''' Length counts its own 2 bytes, the 4-byte ErrorCode and the pair that follows.
    ''' </summary>
    Public Structure ErrorValuePair
        Public Length As UInt16
        Public ErrorCode As Integer
        Public Data As KeyValuePair
    End Structure
    Public Structure NameHeader
        Public NameValueLength As Integer
        Public Name() As Byte
        Public Value() As Byte
    End Structure

    ''' <summary>
    ''' Specifies the packet object which will be sent between components.
    ''' </summary>
    Public Structure SenderObject
        Public Buffer() As Byte
        Public IsFinalPacket As Boolean
    End Structure

#End Region

#Region "Events Used in the CommandPacket class"
    ''' <summary>
    ''' Raised only by CreatePacket and CreateDataPackets; the other methods log through
    ''' EventUtils. Because the event is Shared, handlers receive messages from every caller.
    ''' </summary>
    Public Shared Event UpdateEventLog(ByVal message As String)
#End Region

#Region "Public Methods Used in the CommandPacket class"

    ''' <summary>
    ''' Creates the transmittable packets for the given command header and key-value pairs.
    ''' </summary>
    Public Shared Function CreatePackets(ByRef packets() As Parameters, ByVal cmdHeader As CommandHeader, ByVal kvPairs() As KeyValuePair, ByVal transID As UInt16, Optional ByVal maxAppTxLimit As Integer = 0) As Boolean
        ' Every packet built here carries the same transID. packets is replaced only once the
        ' whole set is built; on failure it keeps its previous value and False is returned.
        Dim result As Boolean = True
        Try
            Dim packetArray() As Parameters
            Dim dataBuffers As New ArrayList
            Dim index As Integer

            If Not GetDataBuffers(dataBuffers, kvPairs, maxAppTxLimit) Then
                Return False
            End If

            If dataBuffers.Count = 0 Then
                Dim noDataPackets(0) As Parameters
                noDataPackets(0) = GetPacketWithNoData(cmdHeader, transID)
                packets = noDataPackets
                noDataPackets = Nothing
                dataBuffers = Nothing
                Return True
            End If

            packetArray = New Parameters(dataBuffers.Count - 1) {}
            index = 0
            For Each dataBuffer As Byte() In dataBuffers
                Dim packet As New Parameters
                Dim commandBytes() As Byte
                Dim totalLengthBytes() As Byte
                Dim transIDBytes() As Byte
                Dim buffer() As Byte
                ' CommandHeader is a structure, so this is a copy. Flag changes below never
                ' reach cmdHeader or the next iteration.
                Dim header As CommandHeader = cmdHeader

                ' Only the last packet of the transaction carries FinalPacket. It is cleared
                ' explicitly on the others because the caller's header may already have it
                ' set.
                If index = dataBuffers.Count - 1 Then
                    header.RequestFlag = header.RequestFlag Or RequestFlags.FinalPacket
                Else
                    header.RequestFlag = header.RequestFlag And Not RequestFlags.FinalPacket
                End If
                header.TransactionID = transID
                ' Total length is the 8 header bytes plus the data, e.g. 30 bytes of pairs
                ' gives 38. Above 65535 the conversion throws, and the Catch returns False.
                header.TotalLength = Convert.ToUInt16(8 + dataBuffer.Length)
                packet.TxCommandHeader = header

                commandBytes = GetCommand(header, IOBufferType.Transmit)
                transIDBytes = Utilities.BinaryUtils.UInt16ToByteArray(header.TransactionID, True)
                totalLengthBytes = Utilities.BinaryUtils.UInt16ToByteArray(header.TotalLength, True)

                ' Layout: bytes 0-3 command and flags, 4-5 transaction id, 6-7 total length,
                ' then pair data from offset 8.
                buffer = New Byte(Convert.ToInt32(header.TotalLength) - 1) {}
                Array.Copy(commandBytes, 0, buffer, 0, 4)
                Array.Copy(transIDBytes, 0, buffer, 4, 2)
                Array.Copy(totalLengthBytes, 0, buffer, 6, 2)
                Array.Copy(dataBuffer, 0, buffer, 8, dataBuffer.Length)
                packet.TxBuffer = buffer

                packetArray(index) = packet
                packet = Nothing
                index += 1
            Next

            packets = packetArray
            dataBuffers = Nothing

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Creates the transmit buffer of a single packet.
    ''' </summary>
    Public Shared Function CreatePacket(ByVal [params] As Parameters) As Boolean
        ' TotalLength is recomputed from TxKeyValuePairs before the buffer is sized, so the
        ' caller need not set it. On failure Errors records which step failed.
        Dim result As Boolean = True
        Dim commandBytes() As Byte
        Dim data() As Byte
        Dim buffer() As Byte
        Dim index As Integer
        Dim totalLengthBytes() As Byte
        Dim transIDBytes() As Byte

        Try
            If Not CalcTotalSize([params], IOBufferType.Transmit) Then
                [params].Errors = IConnection.ErrorFlags.CalcTotalSize
                Return False
            End If

            buffer = New Byte(Convert.ToInt32([params].TxCommandHeader.TotalLength) - 1) {}
            index = 0

            commandBytes = GetCommand([params], IOBufferType.Transmit)
            transIDBytes = Utilities.BinaryUtils.UInt16ToByteArray([params].TxCommandHeader.TransactionID, True)
            totalLengthBytes = Utilities.BinaryUtils.UInt16ToByteArray([params].TxCommandHeader.TotalLength, True)
            data = New Byte() {}

            If Not CreateDataPackets([params], data) Then
                [params].Errors = IConnection.ErrorFlags.CreateDataPackets
                Return False
            End If

            commandBytes.CopyTo(buffer, index)
            index += commandBytes.Length
            transIDBytes.CopyTo(buffer, index)
            index += transIDBytes.Length
            totalLengthBytes.CopyTo(buffer, index)
            index += totalLengthBytes.Length
            If data.Length > 0 Then
                data.CopyTo(buffer, index)
            End If

            [params].TxBuffer = buffer

        Catch ex As Exception
            RaiseEvent UpdateEventLog(String.Format("   ==> {0}{1}{2}", ex.Message, vbCrLf, ex.StackTrace))
            [params].Errors = IConnection.ErrorFlags.WriteFailurePriorTo
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Calculates the total size of the transmit packet from the given key-value pairs.
    ''' </summary>
    Public Shared Function CalcTotalSize(ByVal packet As Parameters, ByVal kvPairs() As KeyValuePair) As Boolean
        ' Sums the given pairs instead of the packet's own. Example: pairs of 10 and 14 bytes
        ' give 8 + 24 = 32. Above 65535 the conversion throws and False is returned.
        Dim header As CommandHeader
        Dim result As Boolean = True
        Dim totalSize As Integer = 8
        Dim i As Integer

        Try
            header = packet.TxCommandHeader
            If kvPairs IsNot Nothing Then
                For i = 0 To kvPairs.Length - 1
                    totalSize += Convert.ToInt32(kvPairs(i).Length)
                Next
            End If
            header.TotalLength = Convert.ToUInt16(totalSize)
            packet.TxCommandHeader = header

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Calculates the total size of the transmit or receive packet.
    ''' </summary>
    Public Shared Function CalcTotalSize(ByVal [params] As Parameters, ByVal bufferType As IOBufferType) As Boolean
        ' Adds each pair's stored Length to the 8 header bytes. A Nothing pair array leaves
        ' the total at 8.
        Dim header As CommandHeader
        Dim result As Boolean = True
        Dim totalSize As Integer = 8
        Dim txIndex As Integer
        Dim rxIndex As Integer

        Try
            Select Case bufferType
                Case IOBufferType.Transmit
                    header = [params].TxCommandHeader
                    If [params].TxKeyValuePairs IsNot Nothing Then
                        For txIndex = 0 To [params].TxKeyValuePairs.Length - 1
                            totalSize += Convert.ToInt32([params].TxKeyValuePairs(txIndex).Length)
                        Next
                    End If
                    header.TotalLength = Convert.ToUInt16(totalSize)
                    [params].TxCommandHeader = header

                Case IOBufferType.Receive
                    header = [params].RxCommandHeader
                    If [params].RxKeyValuePairs IsNot Nothing Then
                        For rxIndex = 0 To [params].RxKeyValuePairs.Length - 1
                            totalSize += Convert.ToInt32([params].RxKeyValuePairs(rxIndex).Length)
                        Next
                    End If
                    header.TotalLength = Convert.ToUInt16(totalSize)
                    [params].RxCommandHeader = header
            End Select

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            result = False
        End Try

        header = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Reads the total size from a raw packet buffer.
    ''' </summary>
    ''' <returns>Returns the total size, or -1 if it cannot be determined.</returns>
    Public Shared Function GetTotalSize(ByVal buffer As ArrayList) As Integer
        ' Returns -1 until at least a full 8-byte header is present.
        Dim totalSize As Integer = -1

        If buffer.Count >= 8 Then
            Dim lengthList As ArrayList = buffer.GetRange(NumOfBytes.COMMAND_AND_TRANSID, NumOfBytes.LENGTH)
            Dim lengthBytes(1) As Byte
            lengthList.CopyTo(lengthBytes)
            If lengthBytes.Length = 2 Then
                totalSize = Convert.ToInt32(Utilities.BinaryUtils.ByteArrayToHex(lengthBytes, False), 16)
            End If
        End If

        Return totalSize
    End Function

    ''' <summary>
    ''' Sets up the transmit parameters with the given key-value pairs.
    ''' </summary>
    Public Shared Function SetupKeyValuePairTxParams(ByRef [params] As Parameters, ByVal keyValuePairs() As KeyValuePair, Optional ByVal command As Commands = Commands.Edit, Optional ByVal sendFlag As RequestFlags = RequestFlags.Key) As Boolean
        ' RequestFlag is replaced, not combined. Any flag already on the header, FinalPacket
        ' included, is lost unless sendFlag carries it. TotalLength is not updated here;
        ' CalcTotalSize does that.
        Dim result As Boolean = True
        Dim header As CommandHeader

        Try
            With [params]
                header = [params].TxCommandHeader
                header.Command = command
                header.RequestFlag = sendFlag
                [params].TxCommandHeader = header
                header = Nothing
                .TxKeyValuePairs = keyValuePairs
            End With

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Parses the raw command header bytes into a command header.
    ''' </summary>
    Public Shared Function ParseCommandHeader(ByVal commandheader() As Byte, ByRef cmdheader As CommandHeader) As Boolean
        ' Needs at least 8 bytes; a shorter array throws in a copy and gives False. cmdheader
        ' is filled before the checks, so it holds the parsed fields even when False comes
        ' back for an Unknown command or a short length.
        Dim result As Boolean = True

        Try
            Dim commandBytes(3) As Byte
            Dim transIDBytes(1) As Byte
            Dim totalLengthBytes(1) As Byte

            Array.Copy(commandheader, 0, commandBytes, 0, 4)
            ' The command is the low 16 bits of the 32-bit word. Example: &H00800001 gives
            ' command Read with the FinalPacket response flag.
            cmdheader.Command = CType(Convert.ToInt32(Utilities.BinaryUtils.ByteArrayToHex(commandBytes, False), 16) And COMMAND_MASK, Commands)
            ' The whole upper 16 bits are kept, so any bit set there survives into
            ' ResponseFlag, not only the defined values.
            cmdheader.ResponseFlag = CType(Convert.ToInt32(Utilities.BinaryUtils.ByteArrayToHex(commandBytes, False), 16) And FLAG_MASK, ResponseFlags)

            Array.Copy(commandheader, 4, transIDBytes, 0, 2)
            cmdheader.TransactionID = Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(transIDBytes, False), 16)

            Array.Copy(commandheader, 6, totalLengthBytes, 0, 2)
            cmdheader.TotalLength = Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(totalLengthBytes, False), 16)

            If cmdheader.Command = Commands.Unknown Then
                Return False
            End If

            ' TotalLength includes the 8 header bytes, so a smaller value cannot describe a
            ' packet.
            If Convert.ToInt32(cmdheader.TotalLength) < 8 Then
                Return False
            End If

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Parses the raw key-value pair bytes into an array of key-value pairs.
    ''' </summary>
    Public Shared Function ParsePacketKVPairs(ByVal kvpByteArray() As Byte, ByRef kvPairs() As KeyValuePair, Optional ByVal hasOptions As Boolean = False) As Boolean
        ' Each pair starts with a 2-byte length that counts itself and the 4-byte key.
        ' Exceptions propagate rather than becoming False, so callers must catch them. On an
        ' empty buffer kvPairs is left unchanged and True is returned.
        Dim result As Boolean = True
        Dim count As Integer
        Dim offset As Integer
        Dim kvpList As ArrayList
        Dim kvpBuffer() As Byte
        Dim kvpLength As Integer
        Dim lengthBytes() As Byte
        Dim kvPair As KeyValuePair
        Dim kvpArray() As KeyValuePair

        Try
            offset = 0
            count = 0
            kvpList = New ArrayList

            While offset < kvpByteArray.Length
                lengthBytes = New Byte(1) {}
                kvpLength = 0
                Array.Copy(kvpByteArray, offset, lengthBytes, 0, 2)
                kvpLength = Convert.ToInt32(Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(lengthBytes, False), 16))

                ' Below 6 bytes a pair cannot hold its own length and key. Rejecting it also
                ' guarantees offset always advances, so the loop ends. Pairs parsed so far are
                ' discarded and kvPairs is not changed.
                If kvpLength < 6 Then
                    If count <= 0 Then
                        Utilities.EventUtils.AddEventToEventLog(String.Format("Inalid key value pair size, {0}, for first key value pair", kvpLength))
                    Else
                        Utilities.EventUtils.AddEventToEventLog(String.Format("Inalid key value pair size, {0}, for key value pair after {1}", kvpLength, CType(kvpList(count - 1), KeyValuePair).Key))
                    End If
                    Return False
                End If

                kvpBuffer = New Byte(kvpLength - 1) {}
                kvPair = Nothing
                ' A length running past the end of the buffer makes this copy throw, and the
                ' exception reaches the caller.
                Array.Copy(kvpByteArray, offset, kvpBuffer, 0, kvpLength)
                ParseKeyValuePair(kvpBuffer, kvPair, hasOptions)
                count += 1
                kvpList.Add(kvPair)
                kvPair = Nothing
                offset += kvpLength
            End While

            If count > 0 Then
                kvpArray = New KeyValuePair(count - 1) {}
                kvpList.CopyTo(kvpArray)
                kvPairs = kvpArray
            End If

        Catch ex As Exception
            result = False
            Throw ex
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Parses the raw bytes of a single key-value pair.
    ''' </summary>
    Public Shared Function ParseKeyValuePair(ByVal kvpByteArray() As Byte, ByRef kvPair As KeyValuePair, Optional ByVal hasOptions As Boolean = False) As Boolean
        ' With hasOptions the layout is length (2), key (4), option length (2), option flags
        ' (2), option value, then value. The option length counts its own 4 header bytes.
        Dim options As KvpOptions
        Dim result As Boolean = True

        Try
            Dim keyBytes() As Byte
            Dim lengthBytes() As Byte
            Dim offset As Integer = 0
            Dim valueLength As Integer
            Dim optionsLength As Integer = 0

            If kvpByteArray.Length < 6 Then
                Return False
            End If

            lengthBytes = New Byte(1) {}
            keyBytes = New Byte(3) {}

            Array.Copy(kvpByteArray, offset, lengthBytes, 0, 2)
            kvPair.Length = Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(lengthBytes, False), 16)
            offset += 2

            Array.Copy(kvpByteArray, offset, keyBytes, 0, 4)
            kvPair.Key = Convert.ToUInt32(Utilities.BinaryUtils.ByteArrayToHex(keyBytes, False), 16)
            offset += 4

            If hasOptions Then
                Dim optionLengthBytes(1) As Byte
                Dim optionFlagBytes(1) As Byte
                Dim totalOptionLength As Integer
                Dim optionValue() As Byte
                Dim optionValueLength As Integer

                Array.Copy(kvpByteArray, offset, optionLengthBytes, 0, 2)
                options.Length = Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(optionLengthBytes, False), 16)
                offset += 2

                Array.Copy(kvpByteArray, offset, optionFlagBytes, 0, 2)
                options.Flags = CType(Convert.ToInt32(Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(optionFlagBytes, False), 16)), KvpOptionFlags)
                offset += 2

                totalOptionLength = Convert.ToInt32(options.Length)
                ' An option length below 4 makes this size negative, and the array creation
                ' throws.
                optionValueLength = totalOptionLength - optionLengthBytes.Length - optionFlagBytes.Length
                optionValue = New Byte(optionValueLength - 1) {}
                Array.Copy(kvpByteArray, offset, optionValue, 0, optionValueLength)
                ' The option value is kept in reverse of its wire order; the main value is not
                ' reversed.
                Array.Reverse(optionValue)
                options.Value = optionValue
                offset += optionValueLength

                optionsLength = totalOptionLength
                kvPair.HasOptions = True
                kvPair.Options = options
            Else
                kvPair.HasOptions = False
                kvPair.Options = Nothing
            End If

            ' Example: Length 14 with an option length of 6 gives 2 option-value bytes and 14
            ' - 6 - 6 = 2 value bytes. A result of zero or less gives an empty array, so Value
            ' is never Nothing after a successful parse.
            valueLength = Convert.ToInt32(kvPair.Length) - 6 - optionsLength

            If valueLength > 0 Then
                Dim value(valueLength - 1) As Byte
                Array.Copy(kvpByteArray, offset, value, 0, valueLength)
                kvPair.Value = value
            Else
                Dim emptyValue() As Byte = New Byte() {}
                kvPair.Value = emptyValue
            End If

        Catch ex As Exception
            result = False
            Throw ex
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Parses the raw error bytes into an array of error-value pairs.
    ''' </summary>
    Public Shared Function ParseErrorValuePairs(ByVal errorValuePairs() As Byte, ByRef errorValPairsArray() As ErrorValuePair) As Boolean
        ' Each entry is a 2-byte length, a 4-byte error code, then one pair in the remaining
        ' length - 6 bytes, parsed without options. Exceptions are swallowed here and False is
        ' returned, with errorValPairsArray unchanged.
        Dim result As Boolean = True
        Dim errorList As ArrayList
        Dim count As Integer
        Dim offset As Integer
        Dim dataLength As Integer
        Dim errorCodeBytes() As Byte
        Dim errorPair As ErrorValuePair

        Try
            offset = 0
            count = 0
            errorList = New ArrayList

            While offset < errorValuePairs.Length
                Dim kvPair As KeyValuePair
                Dim lengthBytes(1) As Byte
                errorCodeBytes = New Byte(3) {}

                Array.Copy(errorValuePairs, offset, lengthBytes, 0, 2)
                errorPair.Length = Convert.ToUInt16(Utilities.BinaryUtils.ByteArrayToHex(lengthBytes, False), 16)
                offset += 2

                Array.Copy(errorValuePairs, offset, errorCodeBytes, 0, 4)
                errorPair.ErrorCode = Convert.ToInt32(Utilities.BinaryUtils.ByteArrayToHex(errorCodeBytes, False), 16)
                offset += 4

                ' Every entry advances offset by at least 6, so the loop ends even when a
                ' length is below 6.
                dataLength = Convert.ToInt16(errorPair.Length) - 6
                kvPair = Nothing

                If dataLength > 0 Then
                    Dim data(dataLength - 1) As Byte
                    Array.Copy(errorValuePairs, offset, data, 0, dataLength)
                    ParseKeyValuePair(data, kvPair, False)
                    offset += dataLength
                Else
                    Dim emptyValue() As Byte = New Byte() {}
                    ' An entry with no pair data gets a zero pair with an empty value, so
                    ' Data.Value is never Nothing.
                    kvPair.Length = Convert.ToUInt16(0)
                    kvPair.Key = Convert.ToUInt32(0)
                    kvPair.Value = emptyValue
                End If

                errorPair.Data = kvPair
                count += 1
                ' ErrorValuePair is a structure, so Add boxes a copy. Reusing errorPair for
                ' the next entry leaves stored entries untouched.
                errorList.Add(errorPair)
            End While

            If count > 0 Then
                Dim errorArray(count - 1) As ErrorValuePair
                errorList.CopyTo(errorArray)
                errorValPairsArray = errorArray
            End If

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Determines whether the transaction ID is valid.
    ''' </summary>
    Public Shared Function IsValidTransaction(ByVal transactionID As Integer) As Boolean
        ' Valid ids are below &HFFFF; 65535 itself is the invalid marker.
        Dim result As Boolean

        If transactionID >= INVALID_TRANSACTION Then
            result = False
        Else
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the error codes as a semicolon separated list.
    ''' </summary>
    Public Shared Function GetErrorCodes(ByVal errorValuePairs() As ErrorValuePair) As String
        ' Every code is followed by a semicolon, the last one too: codes 5 and 12 give
        ' "5;12;". An empty array gives an empty string.
        Dim errorCodes As String = String.Empty

        For i As Integer = 0 To errorValuePairs.Length - 1
            errorCodes = errorCodes & errorValuePairs(i).ErrorCode.ToString() & ";"
        Next

        Return errorCodes
    End Function

    Public Shared Function IsFinalRequestPacket(ByVal cmdHeader As CommandHeader) As Boolean
        Return (cmdHeader.RequestFlag And RequestFlags.FinalPacket) = RequestFlags.FinalPacket
    End Function

    Public Shared Function IsKeepAlivePacket(ByVal cmdHeader As CommandHeader) As Boolean
        Return (cmdHeader.ResponseFlag And ResponseFlags.KeepAliveFlag) = ResponseFlags.KeepAliveFlag
    End Function

    Public Shared Function IsFinalResponsePacket(ByVal cmdHeader As CommandHeader) As Boolean
        Return (cmdHeader.ResponseFlag And ResponseFlags.FinalPacket) = ResponseFlags.FinalPacket
    End Function

#End Region

#Region "Private Methods Used in the CommandPacket class"

    ''' <summary>
    ''' Turns the command and flag of the command header into a 4-byte array.
    ''' </summary>
    ''' <param name="params">Contains the command header that will be turned into a byte array.</param>
    ''' <param name="bufferType">Specifies whether the request or the response flag is used.</param>
    ''' <returns>Returns a 4 byte array of the command value.</returns>
    Private Shared Function GetCommand(ByVal [params] As Parameters, ByVal bufferType As IOBufferType) As Byte()
        ' Command fills the low 16 bits and flags the high bits, so they combine with Or.
        ' Example: Edit (2) with Key (&H2000000) and FinalPacket gives &H82000002. Returns an
        ' empty array, not Nothing, if conversion fails.
        Dim command As Int32 = 0

        Select Case bufferType
            Case CommandPacket.IOBufferType.Transmit
                command = CInt([params].TxCommandHeader.Command) Or CInt([params].TxCommandHeader.RequestFlag)
            Case CommandPacket.IOBufferType.Receive
                command = CInt([params].TxCommandHeader.Command) Or CInt([params].TxCommandHeader.ResponseFlag)
        End Select
        Dim buffer() As Byte = New Byte() {}
        Try
            buffer = Utilities.BinaryUtils.Int32ToByteArray(command, True)

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
        End Try

        Return buffer
    End Function

    ''' <summary>
    ''' Takes a header directly, so CreatePackets can encode each per-packet copy of the header.
    ''' </summary>
    Private Shared Function GetCommand(ByVal txCmdHeader As CommandHeader, ByVal bufferType As IOBufferType) As Byte()
        Dim command As Int32 = 0

        Select Case bufferType
            Case CommandPacket.IOBufferType.Transmit
                command = CInt(txCmdHeader.Command) Or CInt(txCmdHeader.RequestFlag)
            Case CommandPacket.IOBufferType.Receive
                command = CInt(txCmdHeader.Command) Or CInt(txCmdHeader.ResponseFlag)
        End Select
        Dim buffer() As Byte = New Byte() {}
        Try
            buffer = Utilities.BinaryUtils.Int32ToByteArray(command, True)

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
        End Try

        Return buffer
    End Function

    ''' <summary>
    ''' Groups all data sets into transmittable data buffers.
    ''' </summary>
    ''' <param name="dataBuffers">Container which will be filled with the transmittable data buffers.</param>
    ''' <returns>Returns True if all data buffers could be created, otherwise returns False.</returns>
    ''' <remarks>This function will be called from CreatePackets() only.</remarks>
    Private Shared Function GetDataBuffers(ByVal dataBuffers As ArrayList, ByVal kvPairs() As KeyValuePair, Optional ByVal maxAppTxLimit As Integer = 0) As Boolean
        ' Packs whole pairs into buffers in input order, and a pair is never split across
        ' buffers. With maxAppTxLimit of zero or less every pair lands in one buffer. An empty
        ' pair array gives no buffers, which CreatePackets turns into a header-only packet. A
        ' Nothing array throws inside the Try and gives False.
        Dim result As Boolean = True
        Try
            Dim strm As IO.MemoryStream
            Dim i As Integer
            Dim j As Integer
            Dim linkMessageActive As Boolean = False

            If maxAppTxLimit > 0 Then
                linkMessageActive = True
            End If

            dataBuffers.Clear()

            i = 0
            While (i < kvPairs.Length)
                strm = GetNewMemoryStream()

                For j = i To kvPairs.Length - 1
                    Dim length As Integer = Convert.ToInt32(kvPairs(j).Length)
                    ' The Length field is written as stored, not recomputed from the key,
                    ' options and value. It must already match the bytes written below, or the
                    ' receiver splits pairs at the wrong offsets.
                    Dim valueLength() As Byte = Utilities.BinaryUtils.UInt16ToByteArray(kvPairs(j).Length, True)
                    Dim key() As Byte = Utilities.BinaryUtils.UInt32ToByteArray(kvPairs(j).Key, True)
                    Dim value() As Byte = kvPairs(j).Value
                    Dim options() As Byte

                    If linkMessageActive = True Then
                        ' The size counts the 8-byte header that CreatePackets prepends.
                        ' Example: with a limit of 100, 60 bytes already buffered and a
                        ' 40-byte pair, the size is 108, so the pair starts the next buffer
                        ' instead.
                        Dim packetSize As Integer = 8 + CInt(strm.Length) + length
                        If packetSize > maxAppTxLimit Then
                            If j = i Then
                                Utilities.EventUtils.AddEventToEventLog(String.Format("Key value pair {0} does not fit in a packet of {1} bytes", kvPairs(j).Key, maxAppTxLimit))
                                DestroyMemoryStream(strm)
                                Return False
                            End If
                            Exit For
                        End If
                    End If

                    strm.Write(valueLength, 0, valueLength.Length)
                    strm.Write(key, 0, key.Length)
                    If kvPairs(j).HasOptions = True Then
                        options = GetKvpOptionsByteArray(kvPairs(j))
                        strm.Write(options, 0, options.Length)
                    End If
                    If value IsNot Nothing Then
                        strm.Write(value, 0, value.Length)
                    End If
                Next

                ' The next buffer resumes at the first pair that did not fit. Once every pair
                ' is written, j ends at kvPairs.Length and the loop stops.
                i = j
                dataBuffers.Add(strm.ToArray)
                DestroyMemoryStream(strm)
            End While

        Catch ex As Exception
            Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            result = False
        End Try

        Return result
    End Function

    Private Shared Function GetNewMemoryStream() As IO.MemoryStream
        Return New IO.MemoryStream
    End Function

    Private Shared Sub DestroyMemoryStream(ByVal stream As IO.MemoryStream)
        stream.Flush()
        stream.Close()
        stream = Nothing
    End Sub

    ''' <summary>
    ''' Splits the value of a single key-value pair into several data buffers of at most maxSize bytes.
    ''' </summary>
    Private Shared Sub CreateDataPacketsFromSingleKvp(ByVal length() As Byte, ByVal key() As Byte, ByVal value() As Byte, ByVal options() As Byte, ByVal dataBuffers As ArrayList, ByVal maxSize As Integer)
        ' Each chunk repeats the key and options and gets its own length of chunk size + 6.
        ' Example: a 250-byte value with maxSize 100 gives chunks of 100, 100 and 50 bytes
        ' with lengths 106, 106 and 56. The value must hold at least maxSize bytes and options
        ' must not be Nothing, or the first write throws.
        Dim strm As IO.MemoryStream = GetNewMemoryStream()
        Dim offset As Integer
        Dim valueLength() As Byte = Utilities.BinaryUtils.UInt16ToByteArray(Convert.ToUInt16(maxSize + 6), True)

        strm.Write(valueLength, 0, valueLength.Length)
        strm.Write(key, 0, key.Length)
        strm.Write(options, 0, options.Length)
        strm.Write(value, 0, maxSize)
        dataBuffers.Add(strm.ToArray)
        DestroyMemoryStream(strm)

        offset = maxSize
        While offset < value.Length
            Dim remaining As Integer = value.Length - offset
            Dim chunkSize As Integer = remaining
            If chunkSize > maxSize Then
                chunkSize = maxSize
            End If

            strm = GetNewMemoryStream()
            valueLength = Utilities.BinaryUtils.UInt16ToByteArray(Convert.ToUInt16(chunkSize + 6), True)
            strm.Write(valueLength, 0, valueLength.Length)
            strm.Write(key, 0, key.Length)
            strm.Write(options, 0, options.Length)
            strm.Write(value, offset, chunkSize)
            dataBuffers.Add(strm.ToArray)
            DestroyMemoryStream(strm)

            offset += chunkSize
        End While
    End Sub

    ''' <summary>
    ''' Creates the data section of the packet from the transmit key-value pairs.
    ''' </summary>
    Private Shared Function CreateDataPackets(ByRef [params] As Parameters, ByRef allData() As Byte) As Boolean
        ' Builds only length, key and value for each pair; options are never written on this
        ' path.
        Dim result As Boolean = True
        Dim data() As Byte
        Dim i As Integer
        Dim offset As Integer
        Dim dataLength As Integer
        Dim kvpBuffer() As Byte
        Dim key() As Byte
        Dim valueLength() As Byte
        Dim kvpOffset As Integer
        Dim value() As Byte

        Try
            ' The data size comes from TotalLength, so CalcTotalSize must run first. With a
            ' size of 0, allData is left as passed in.
            dataLength = Convert.ToInt32([params].TxCommandHeader.TotalLength) - 8

            If dataLength > 0 Then
                data = New Byte(dataLength - 1) {}
                offset = 0

                ' A positive data size means TxKeyValuePairs was not Nothing when
                ' CalcTotalSize summed it.
                For i = 0 To [params].TxKeyValuePairs.Length - 1
                    valueLength = Utilities.BinaryUtils.UInt16ToByteArray([params].TxKeyValuePairs(i).Length, True)
                    key = Utilities.BinaryUtils.UInt32ToByteArray([params].TxKeyValuePairs(i).Key, True)
                    value = [params].TxKeyValuePairs(i).Value
                    kvpOffset = 0

                    ' Each pair is sized from its stored Length. A Length smaller than 6 plus
                    ' the value size makes the copy throw, and False is returned.
                    kvpBuffer = New Byte(Convert.ToInt32([params].TxKeyValuePairs(i).Length) - 1) {}
                    valueLength.CopyTo(kvpBuffer, kvpOffset)
                    kvpOffset += valueLength.Length
                    key.CopyTo(kvpBuffer, kvpOffset)
                    kvpOffset += key.Length
                    If value IsNot Nothing Then
                        value.CopyTo(kvpBuffer, kvpOffset)
                    End If

                    kvpBuffer.CopyTo(data, offset)
                    offset += kvpBuffer.Length
                Next

                allData = data
            End If

        Catch ex As Exception
            RaiseEvent UpdateEventLog(String.Format("   ==> {0}{1}{2}", ex.Message, vbCrLf, ex.StackTrace))
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Creates a final packet which contains only the command header.
    ''' </summary>
    Private Shared Function GetPacketWithNoData(ByVal cmdHeader As CommandHeader, ByVal transID As UInt16) As Parameters
        ' A header-only packet is always final and always 8 bytes long.
        Dim commandBytes() As Byte
        Dim packet As New Parameters
        Dim totalLengthBytes() As Byte
        Dim transIDBytes() As Byte
        Dim buffer() As Byte
        Dim header As CommandHeader = cmdHeader

        header.RequestFlag = header.RequestFlag Or RequestFlags.FinalPacket
        header.TransactionID = transID
        header.TotalLength = Convert.ToUInt16(8)
        packet.TxCommandHeader = header

        commandBytes = GetCommand(header, IOBufferType.Transmit)
        transIDBytes = Utilities.BinaryUtils.UInt16ToByteArray(header.TransactionID, True)
        totalLengthBytes = Utilities.BinaryUtils.UInt16ToByteArray(header.TotalLength, True)

        buffer = New Byte(Convert.ToInt32(header.TotalLength) - 1) {}
        Array.Copy(commandBytes, 0, buffer, 0, 4)
        Array.Copy(transIDBytes, 0, buffer, 4, 2)
        Array.Copy(totalLengthBytes, 0, buffer, 6, 2)
        packet.TxBuffer = buffer

        Return packet
    End Function

    ''' <summary>
    ''' Turns the options of a key-value pair into a byte array.
    ''' </summary>
    Private Shared Function GetKvpOptionsByteArray(ByVal kvp As KeyValuePair) As Byte()
        ' The block is exactly Options.Length bytes: length, flags, then the option value.
        ' Options.Length must be at least 4 and the value must fit in the remaining bytes, or
        ' a copy throws.
        Dim flagBytes() As Byte
        Dim optionLengthBytes() As Byte
        Dim options(Convert.ToInt32(kvp.Options.Length) - 1) As Byte

        optionLengthBytes = Utilities.BinaryUtils.UInt16ToByteArray(kvp.Options.Length, True)
        ' The flags travel as 2 bytes, so they must stay within 16 bits.
        flagBytes = Utilities.BinaryUtils.UInt16ToByteArray(Convert.ToUInt16(CInt(kvp.Options.Flags)), True)

        Array.Copy(optionLengthBytes, 0, options, 0, 2)
        Array.Copy(flagBytes, 0, options, 2, 2)

        If options.Length > 4 Then
            Dim value() As Byte = kvp.Options.Value
            Array.Copy(value, 0, options, 4, value.Length)
        End If

        Return options
    End Function
#End Region

End Class
#End Region
