Option Strict On
Option Explicit On

Imports Basler.Utilities

Public Class ProtocolFramingMethods

#Region "Constants"

    Public Const SOF As Byte = 165 ' Start of Frame 165 = 0xA5
    Public Const EOF As Byte = 90  ' End of Frame 90 = 0x5A
    Public Const ESC As Byte = 85  ' Stuffing 85 = 0x55

    Public Const SOF_SIZE As Integer = 1
    Public Const SOF_OPTIONS_SIZE As Integer = 1
    Public Const CRC_SIZE As Integer = 2
    Public Const EOF_SIZE As Integer = 1
    Public Const TOTAL_FRAMING_SIZE As Integer = 5

    Public Const OPTIONS_RESERVE_MASK As Integer = 126
    Public Const OPTIONS_SEQ_MASK As Integer = 1
    Public Const OPTIONS_ACK_MASK As Integer = 128

#End Region

#Region "Definitions"

    Friend Enum OptionBits
        SEQ = 1
        Reserve1 = 2
        Reserve2 = 4
        Reserve3 = 8
        Reserve4 = 16
        Reserve5 = 32
        TYPE1 = 64
        TYPE2 = 128
    End Enum

    Friend Enum OptionTypes
        DataFrame = 0
        AckFrame = 1
        Reserve = 2
        Reset = 3
    End Enum

#End Region

#Region "Events"

    ''' <summary>
    ''' Indicates whether invalid framesize was encountered when parsing the frame.
    ''' </summary>
    ''' <param name="invalidFrame"></param>
    ''' <param name="timeStamp"></param>
    ''' <remarks></remarks>
    Friend Event InvalidFrameSize(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>
    ''' Indicates whether start-of-frame was not encountered when parsing the frame.
    ''' </summary>
    ''' <param name="invalidFrame"></param>
    ''' <param name="timeStamp"></param>
    ''' <remarks></remarks>
    Friend Event SofNotFound(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime)

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Method extracts valid frames checking for CRC, but not for the frame type.
    ''' Tx frames encapsulate commands and Rx frames encapsulate responses.
    ''' Each response packet contains a TransID corresponding to the transaction command.
    ''' </summary>
    ''' <param name="frame">On input the frame contains the SOF, the OPTIONS, and the CRC.
    ''' On output the frame is stripped of everything up to and including the SOF.
    ''' </param>
    ''' <param name="data">This parameter contains the DATA field whose content varies with frames.</param>
    ''' <param name="options">The OPTIONS byte that starts off the DATA field.
    ''' In the response this contains the Frame Type, the Sequence bit, and
    ''' a 6-bit ObjectID indicating what this data frame is responding to.</param>
    ''' <returns></returns>
    ''' <remarks>The frame is considered invalid if the 'frame' is less than 4 bytes long.</remarks>
    Friend Function ParseFrame(ByRef frame() As Byte, ByRef data() As Byte, _
            Optional ByRef options As Byte = CType(Nothing, Byte)) As Boolean

        Dim isValid As Boolean = False

        Try
            'create a placeholder for the OPTIONS byte of the data frame.
            options = CType(Nothing, Byte)

            If IsValidFrameSize(frame.Length + 1) Then

                'Find the SOF byte, which indicates the start of the frame.
                If ParseSof(frame) Then

                    'Parse the OPTIONS byte from a copy of the frame, then validate the CRC.
                    Dim buffer() As Byte = frame
                    If ParseOptions(buffer, options) Then
                        If ParseCrc(options, buffer, data) Then isValid = True
                    End If
                End If

            Else
                RaiseEvent InvalidFrameSize(frame, Now)
            End If

            If isValid = False Then data = BinaryUtils.GetNullBuffer()

        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
            isValid = False
        End Try

        Return isValid

    End Function

    ''' <summary>
    ''' Parses the OPTIONS byte from 'buffer' and removes it, returning a cleaned version of buffer.
    ''' A stuffed OPTIONS byte has its ESC char removed first.
    ''' </summary>
    ''' <param name="buffer">Data buffer starting with the OPTIONS byte.
    ''' On exit, buffer contains data with the OPTIONS byte removed.</param>
    ''' <param name="options">The OPTIONS byte found.</param>
    ''' <returns>bool</returns>
    ''' <remarks></remarks>
    Friend Shared Function ParseOptions(ByRef buffer() As Byte, ByRef options As Byte) As Boolean

        If buffer(0) = ESC AndAlso IsStuffedChar(buffer(1)) Then
            buffer = BinaryUtils.GetNewBuffer(buffer, buffer.Length - 1, 1, 0)
        End If

        options = buffer(0)
        buffer = BinaryUtils.GetNewBuffer(buffer, buffer.Length - 1, 1, 0)

        Return True

    End Function

    ''' <summary>
    ''' Builds a frame with the SOF, CRC, EOF, and byte stuffing added as well as the OPTIONS
    ''' byte following the SOF.
    ''' </summary>
    ''' <param name="data">Contains the data field that will be encapsulated in the frame and
    ''' surrounded with the SOF and EOF.</param>
    ''' <param name="frame">Contains a complete Tx frame.</param>
    ''' <param name="seqNum">In a Tx Frame this is either 0 for the first frame or 1 for a subsequent frame,
    ''' depending on the number encountered.</param>
    ''' <param name="type">In a Tx Frame this is always 00 in binary or 0 in decimal
    ''' because the Tx frame is a main transmit frame.</param>
    ''' <returns>Returns true if the function succeeds</returns>
    ''' <remarks></remarks>
    Friend Shared Function FormatFrame(ByVal data() As Byte, _
        ByRef frame() As Byte _
        , ByVal seqNum As Integer _
        , ByVal type As OptionTypes _
        ) As Boolean

        Dim success As Boolean = True

        Try
            'Build the options and calculate the CRC.
            Dim options As Byte = ProtocolFramingMethods.GetOptions(seqNum, type)
            Dim dataLength As Integer = data.Length
            If dataLength < 0 Then dataLength = 0

            Dim dataAndOptions(0 To dataLength) As Byte
            dataAndOptions(0) = options
            If dataLength > 0 Then
                Array.Copy(data, 0, dataAndOptions, 1, data.Length)
            End If
            Dim crc() As Byte = Global.Basler.Communications.Crc.GetCrc16(dataAndOptions)
            'build an intermediate frame with the SOF, Options, data, and CRC.
            '+5 is for SOF+Options+CRC+EOF
            Dim intermediateFrame(0 To dataLength + 5 - 1) As Byte
            Dim buffer As New IO.MemoryStream

            intermediateFrame(0) = SOF
            intermediateFrame(1) = options
            If dataLength > 0 Then
                Array.Copy(data, 0, intermediateFrame, 2, dataLength)
            End If

            'The CRC comes AFTER the Data.
            intermediateFrame(intermediateFrame.Length - 3) = crc(0)
            intermediateFrame(intermediateFrame.Length - 2) = crc(1)
            intermediateFrame(intermediateFrame.Length - 1) = EOF

            'Stuff all the bytes except for the SOF and the EOF.
            buffer.WriteByte(intermediateFrame(0))
            For idx As Integer = 1 To intermediateFrame.Length - 2
                If (intermediateFrame(idx) = ESC) OrElse _
                     (intermediateFrame(idx) = SOF) OrElse _
                     (intermediateFrame(idx) = EOF) Then
                    buffer.WriteByte(ESC)
                    buffer.WriteByte(intermediateFrame(idx))
                Else
                    buffer.WriteByte(intermediateFrame(idx))
                End If
            Next

            buffer.WriteByte(intermediateFrame(intermediateFrame.Length - 1))
            frame = buffer.ToArray()
            buffer.Flush()
            buffer.Close()
            buffer = Nothing

        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
            success = False
        End Try

        Return success

    End Function

    ''' <summary>
    ''' This function is intended to be called by other modules to determine if a received byte
    ''' is the end of frame byte. This function will automatically update the buffer if the byte is
    ''' NOT an end of frame byte or special character.
    ''' </summary>
    ''' <param name="value">The byte to check for end-of-frame, or special character.</param>
    ''' <param name="buffer">The MemoryStream in which incoming frames are stored.</param>
    ''' <param name="isSpecialChar">Indicates whether or not value is an ESC.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function IsEndOfFrame(ByVal value As Byte, ByVal buffer As IO.MemoryStream, ByRef isSpecialChar As Boolean) As Boolean

        Dim isEOF As Boolean = False
        isSpecialChar = False

        If value = ESC Then

            isSpecialChar = True

        ElseIf value = EOF Then

            isEOF = True

        Else

            buffer.WriteByte(value)

        End If

        Return isEOF

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Parse the CRC from 'buffer' and remove it, returning a cleaned version of buffer.
    ''' </summary>
    ''' <param name="options">OPTIONS byte for use in CRC calculation.</param>
    ''' <param name="buffer">Data buffer containing CRC.
    ''' On exit, buffer contains only the clean, validated data</param>
    ''' <returns>bool</returns>
    ''' <remarks>For Rx Frames, This contains SEQ#, the Frame Type, and a 6-bit ObjectID indicating to what  
    ''' response data frame this parent receive frame is responding.</remarks>
    Private Shared Function ParseCrc(ByVal options As Byte, ByVal buffer() As Byte, ByRef data() As Byte) As Boolean

        Dim success As Boolean = False
        Dim crc() As Byte

        If buffer.Length >= 2 Then

            'Extract the CRC from the data.
            crc = BinaryUtils.GetNewBuffer(buffer, 2, buffer.Length - 2, 0)

            'Extract the data minus the CRC.
            If buffer.Length = 2 Then
                data = BinaryUtils.GetNullBuffer()
            Else
                data = BinaryUtils.GetNewBuffer(buffer, buffer.Length - crc.Length, 0, 0)
            End If

            'Include the options byte from the frame in the CRC calculation.
            Dim dataAndOptions(0 To CInt(data.Length)) As Byte
            dataAndOptions(0) = options
            Array.Copy(data, 0, dataAndOptions, 1, data.Length)

            If CheckCrc16(crc, dataAndOptions) Then success = True

        Else

            success = False
            CommUtils.AddEventForTesting("Framing.ParseCrc():  Frame did not contain valid CRC and/or data")

        End If

        Return success

    End Function

    Private Shared Function IsValidFrameSize(ByVal frameSize As Integer) As Boolean

        Dim isValid As Boolean = False

        If frameSize >= TOTAL_FRAMING_SIZE Then
            isValid = True
        Else
            CommUtils.AddEventForTesting("Framing.IsValidFrameSize():  Frame size invalid")
        End If

        Return isValid

    End Function

    ''' <summary>
    ''' Parses the SOF from 'buffer' and removes it, returning a cleaned version of buffer.
    ''' </summary>
    ''' <param name="buffer">Data buffer containing SOF.
    '''  On exit, buffer contains data with SOF removed.</param>
    ''' <returns>bool</returns>
    ''' <remarks>SOF found or not</remarks>
    Private Function ParseSof(ByRef buffer() As Byte) As Boolean

        Dim sofFound As Boolean = False
        Dim sofPos As Integer = 0

        ' Search for SOF in the buffer.
        For idx As Integer = 0 To buffer.Length - 1
            If buffer(idx) = SOF Then
                sofFound = True
                sofPos = idx
                Exit For
            End If
        Next

        If sofFound = False Then
            RaiseEvent SofNotFound(buffer, Now)
            CommUtils.AddEventForTesting("Framing.ParseSof():  SOF not found")
        End If

        Dim startPos As Integer = sofPos + 1

        ' Extract new buffer.
        buffer = BinaryUtils.GetNewBuffer(buffer, buffer.Length - startPos, startPos, 0)

        Return sofFound

    End Function
    ''' <summary>
    ''' 'buffer' contains data after the SOF and options byte.
    ''' The EOF delimeter is stripped off the end, and ESC chars are filtered out the data as well.
    ''' </summary>
    ''' <param name="data">The original 'buffer' with all non-data bytes stripped off.</param>
    ''' <param name="buffer">Data buffer after SOF and options.</param>
    ''' <returns>bool</returns>
    ''' <remarks></remarks>
    Private Function ParseDataAndEof(ByRef data() As Byte, ByVal buffer() As Byte) As Boolean

        Dim eofFound As Boolean = False
        Dim val As Byte

        Dim bufferLength As Integer = buffer.Length

        Dim transferBuffer As New IO.MemoryStream()

        'Find the EOF and, in the process, remove any ESC chars.
        For idx As Integer = 0 To bufferLength - 1

            val = buffer(idx)

            If val = ESC Then

                'If the vale is an ESC char, check the next character in the list to see if 
                ' it has been byte stuffed. If yes, remove the ESC char and add the
                ' 'stuffed' character to the data buffer.
                val = buffer(idx + 1)

                If val = ESC _
                        OrElse val = SOF _
                            OrElse val = EOF Then
                    'If the next character is one of the special chars that need to be stuffed,
                    'Add that character to the transfer buffer and increment the counter
                    'in the for loop by 1 (total count = 2).
                    transferBuffer.WriteByte(val)
                    idx = idx + 1
                Else
                    'The character following an ESC character was invalid.
                    'Just ignore ESC characters that are followed by something else
                    'and log the error for later analysis.
                    CommUtils.AddEventToEventLog("ERROR: ESC char found with no following special char")
                    CommUtils.AddEventToEventLog("Corrupted Frame: " & BinaryUtils.ByteArrayToHex(buffer, False))
                End If

            ElseIf val = EOF Then

                'We found an EOF byte. Stop looking and return.
                eofFound = True
                'copy whatever is left of the buffer.
                If idx < (bufferLength - 1) Then
                    Dim nDataBytes As Integer = bufferLength - idx
                    Dim excessBuf(nDataBytes - 1) As Byte

                    Array.Copy(buffer, idx, excessBuf, 0, nDataBytes)
                End If
                Exit For

            Else

                'If not ESC or EOF, fill the byte and send it back to the caller
                transferBuffer.WriteByte(val)

            End If
        Next

        data = transferBuffer.ToArray
        transferBuffer.Flush()
        transferBuffer.Close()
        transferBuffer = Nothing

        If eofFound = False Then CommUtils.AddEventForTesting("Framing.ParseDataAndEof():  EOF not found")

        Return eofFound

    End Function

    ''' <summary>
    ''' Performs a CRC16 calculation on the 'data'
    '''  and compares it to the 'crc'. Returns true if CRCs match.
    ''' </summary>
    ''' <param name="crc">2-byte CRC generated from incoming data.</param>
    ''' <param name="data">Data to be checked for integrity with the 2-byte CRC.</param>
    ''' <returns>True if CRC check successful.</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckCrc16(ByVal crc() As Byte, ByVal data() As Byte) As Boolean

        Dim isValid As Boolean = False

        Dim calc_crc() As Byte = Global.Basler.Communications.Crc.GetCrc16(data)

        If calc_crc(0) = crc(0) AndAlso calc_crc(1) = crc(1) Then
            isValid = True
        End If

        If isValid = False Then
            CommUtils.AddEventForTesting("Framing.CheckCrc():  CRC check failed")
            CommUtils.AddEventForTesting(String.Format("Sent CRC: {0}", BinaryUtils.ByteArrayToHex(crc, False)))
            CommUtils.AddEventForTesting(String.Format("Calculated CRC: {0}", BinaryUtils.ByteArrayToHex(calc_crc, False)))
            CommUtils.AddEventForTesting(String.Format("Data: {0}", BinaryUtils.ByteArrayToHex(data, False)))
        End If

        Return isValid

    End Function

    ''' <summary>
    '''  This function builds the OPTIONS byte for the Tx frame.
    ''' </summary>
    ''' <param name="seqNum">In a Tx Frame this is either 0 for the first frame or 1 for a subsequent frame,
    ''' depending on the number encountered.</param>
    ''' <param name="type">In a Tx Frame this is always 0.</param>
    ''' <returns>Byte</returns>
    ''' <remarks></remarks>
    Private Shared Function GetOptions(ByVal seqNum As Integer, ByVal type As OptionTypes) As Byte

        Dim options As Byte = CType(Nothing, Byte)

        Select Case type
            Case OptionTypes.AckFrame
                options = CByte(OptionBits.TYPE1 Or seqNum)
            Case OptionTypes.DataFrame
                options = CType(seqNum, Byte)
            Case OptionTypes.Reset
                options = CByte(OptionBits.TYPE1 Or OptionBits.TYPE2 Or seqNum)
        End Select

        Return options

    End Function

    ''' <summary>
    ''' This function is used to determine whether a character (Byte) encountered in a 
    ''' data stream that is being received is a special character that needs to be
    ''' 'de-stuffed'.
    ''' </summary>
    ''' <param name="value">The value to check for a match.</param>
    ''' <returns>True if the value is a special char, False otherwise.</returns>
    ''' <remarks></remarks>
    Private Shared Function IsStuffedChar(ByVal value As Byte) As Boolean

        Dim isStuffed As Boolean = False

        Select Case value

            Case SOF

                isStuffed = True

            Case EOF

                isStuffed = True

            Case ESC

                isStuffed = True

        End Select

        Return isStuffed

    End Function

#End Region

End Class
