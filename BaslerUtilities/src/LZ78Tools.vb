' Compresses a byte stream with a dictionary coder and expands it back, using fixed 9-bit codes.
' Codes 0 to 255 are literal bytes, 256 to 510 are entries built while reading, and 511 ends the
' data. Compress looks up (prefix code, byte) pairs in a hashed table and packs codes
' most-significant bit first through output_code and FlushOutput. Expand reads them back through
' input_code and rebuilds the same entries in code order. All buffers and tables are Shared and
' are reset at the start and end of each call, so calls must not overlap.
Imports System.IO

''' <summary>
''' Compresses and expands streams with a 9-bit dictionary coder.
''' </summary>
Public NotInheritable Class LZ78Tools
    Private Const BITS As Integer = 9
    Private Const HASHING_SHIFT As Integer = 1
    ''' <summary>
    ''' Reserved as the end-of-data code, so it is never a dictionary entry.
    ''' </summary>
    Private Const MAX_VALUE As Integer = 511
    ''' <summary>
    ''' Once nextCode passes this value, both sides stop adding entries but keep coding with the
    ''' existing ones.
    ''' </summary>
    Private Const MAX_CODE As Integer = 510
    ''' <summary>
    ''' 757 is prime, so any probe offset in find_match visits every slot. With at most 255 entries
    ''' stored, probing always reaches a free slot.
    ''' </summary>
    Private Const TABLE_SIZE As Integer = 757

    Private Shared _output_bit_count As Integer
    Private Shared _output_bit_buffer As Long
    Private Shared _input_bit_count As Integer
    Private Shared _input_bit_buffer As Long

    ''' <summary>
    ''' In Compress these arrays are indexed by hash slot, and codeValue holds the code stored in
    ''' that slot. In Expand, prefixCode and appendCharacter are indexed by the code itself.
    ''' </summary>
    Private Shared codeValue(TABLE_SIZE) As Integer
    Private Shared prefixCode(TABLE_SIZE) As Integer
    Private Shared appendCharacter(TABLE_SIZE) As Byte

    Private Sub New()
    End Sub

    Public Shared Function Compress(ByVal inputStream As Stream) As Stream
        ResetVariables()
        ' Disposing the reader also closes inputStream, and disposing the writer closes output, so
        ' a new MemoryStream over output.ToArray() is returned.
        Using reader As New BinaryReader(inputStream)
            Dim output As New MemoryStream()
            Using writer As New BinaryWriter(output)
                Dim nextCode As Integer = 256
                Dim stringCode, character, index As Integer

                ' The first byte starts the current string. On empty input both reads give -1, the
                ' loop is skipped, and only the end code 511 is written, as bytes FF 80.
                stringCode = ReadByte(reader)
                character = ReadByte(reader)
                index = 0
                Do While character <> -1
                    index = find_match(stringCode, character)
                    ' A hit extends the current string to the stored code. On a miss, the current
                    ' code is emitted, the pair is added while codes remain, and the new byte
                    ' starts the next string.
                    If codeValue(index) <> -1 Then
                        stringCode = codeValue(index)
                    Else
                        If nextCode <= MAX_CODE Then
                            codeValue(index) = nextCode
                            nextCode += 1
                            prefixCode(index) = stringCode
                            appendCharacter(index) = CByte(character)
                        End If
                        output_code(writer, stringCode)
                        stringCode = character
                    End If
                    character = ReadByte(reader)
                Loop
                If stringCode <> -1 Then
                    output_code(writer, stringCode)
                End If
                ' Expand stops on this end marker; FlushOutput then writes any final partial byte,
                ' padded with zero bits.
                output_code(writer, MAX_VALUE)
                FlushOutput(writer)
                ResetVariables()
                writer.Flush()
                Return New MemoryStream(output.ToArray())
            End Using
        End Using
    End Function

    Public Shared Function Expand(ByVal inputStream As Stream) As Stream
        ResetVariables()
        Using reader As New BinaryReader(inputStream)
            Dim output As New MemoryStream()
            Using writer As New BinaryWriter(output)
                Dim decodeStack(TABLE_SIZE) As Byte
                Dim nextCode As Integer = 256
                Dim oldCode As Integer
                Dim character As Byte
                Dim code, newCode, stackIndex As Integer

                ' A first code of 511 means the data is empty; otherwise the first code is a
                ' literal byte.
                oldCode = input_code(reader)
                If oldCode = MAX_VALUE Then
                    ResetVariables()
                    Return New MemoryStream()
                End If
                character = CByte(oldCode)
                WriteByte(writer, CByte(oldCode))
                newCode = input_code(reader)
                Do While newCode <> MAX_VALUE
                    ' A code that is not yet defined can only be the entry about to be made: the
                    ' previous string plus its own first byte. That byte is pushed first, and then
                    ' the previous code is walked.
                    If newCode >= nextCode Then
                        decodeStack(0) = character
                        stackIndex = 1
                        code = oldCode
                    Else
                        stackIndex = 0
                        code = newCode
                    End If

                    ' Follows prefix links back to a literal, collecting bytes last-first; the
                    ' stack is then written from the top so the bytes come out in order.
                    Do While code > 255
                        decodeStack(stackIndex) = appendCharacter(code)
                        stackIndex += 1
                        If stackIndex >= MAX_CODE Then
                            Throw New ApplicationException("Fatal error during iCurrCode expansion.")
                        End If
                        code = prefixCode(code)
                    Loop

                    decodeStack(stackIndex) = CByte(code)
                    ' This is the string's first byte. It completes the new entry (previous code
                    ' plus this byte), which matches the entry Compress added one step earlier.
                    character = decodeStack(stackIndex)
                    Do While stackIndex >= 0
                        WriteByte(writer, decodeStack(stackIndex))
                        stackIndex -= 1
                    Loop

                    If nextCode <= MAX_CODE Then
                        prefixCode(nextCode) = oldCode
                        appendCharacter(nextCode) = character
                        nextCode += 1
                    End If
                    oldCode = newCode
                    newCode = input_code(reader)
                Loop
                ResetVariables()
                writer.Flush()
                Return New MemoryStream(output.ToArray())
            End Using
        End Using
    End Function

    Private Shared Sub ResetVariables()
        _input_bit_count = 0
        _input_bit_buffer = 0
        _output_bit_buffer = 0
        _output_bit_count = 0
        ' A codeValue of -1 marks an empty hash slot for find_match and Compress.
        codeValue = New Integer(TABLE_SIZE) {}
        For i As Integer = 0 To TABLE_SIZE - 1
            codeValue(i) = -1
        Next
        prefixCode = New Integer(TABLE_SIZE) {}
        appendCharacter = New Byte(TABLE_SIZE) {}
    End Sub

    Private Shared Function ReadByte(ByRef reader As BinaryReader) As Integer
        Dim buffer(1) As Byte
        If reader.Read(buffer, 0, 1) = 0 Then
            Return -1
        Else
            Return buffer(0)
        End If
    End Function

    Private Shared Sub WriteByte(ByRef writer As BinaryWriter, ByVal b As Byte)
        writer.Write(b)
    End Sub

    ''' <summary>
    ''' Hashes to (byte shifted left 1) XOR prefix, which is at most 511. It then probes backwards
    ''' by TABLE_SIZE minus that slot (1 for slot 0), wrapping around. It returns either the first
    ''' empty slot or the slot holding the same pair, and Compress tells these apart by checking
    ''' whether codeValue is -1.
    ''' </summary>
    Private Shared Function find_match(ByVal hashPrefix As Integer, ByVal hashCharacter As Integer) As Integer
        Dim index As Integer = (hashCharacter << HASHING_SHIFT) Xor hashPrefix
        Dim offset As Integer = 0

        If index = 0 Then
            offset = 1
        Else
            offset = TABLE_SIZE - index
        End If

        Do
            If codeValue(index) = -1 Then
                Return index
            End If
            If prefixCode(index) = hashPrefix And appendCharacter(index) = hashCharacter Then
                Return index
            End If
            index -= offset
            If index < 0 Then
                index += TABLE_SIZE
            End If
        Loop
    End Function

    ''' <summary>
    ''' Places the 9-bit code just below the bits already waiting at the top of the low 32 bits,
    ''' then emits whole bytes from bits 24 to 31. Writing 511 into an empty buffer emits FF and
    ''' leaves one bit pending.
    ''' </summary>
    Private Shared Sub output_code(ByRef writer As BinaryWriter, ByVal code As Integer)
        _output_bit_buffer = _output_bit_buffer Or (code << (32 - BITS - _output_bit_count))
        _output_bit_count += BITS
        Do While _output_bit_count >= 8
            WriteByte(writer, CByte((_output_bit_buffer >> 24) And 255L))
            _output_bit_buffer <<= 8
            _output_bit_count -= 8
        Loop
    End Sub

    Private Shared Sub FlushOutput(ByRef writer As BinaryWriter)
        If _output_bit_count <> 0 Then
            WriteByte(writer, CByte((_output_bit_buffer >> 24) And 255L))
        End If
    End Sub

    Private Shared Function input_code(ByRef reader As BinaryReader) As Integer
        ' Tops the buffer up to more than 24 bits. Past the end of input, ReadByte's -1 becomes 0,
        ' so missing bits read as zeros.
        Do While _input_bit_count <= 24
            _input_bit_buffer = (_input_bit_buffer Or (Math.Max(ReadByte(reader), 0) << (24 - _input_bit_count))) And &HFFFFFFFFL
            _input_bit_count += 8
        Loop
        ' Takes the top 9 of the 32 bits and then shifts them out; bytes FF 80 give 511.
        Dim returnValue As Long = (_input_bit_buffer >> (32 - BITS)) And &HFFFFFFFFL
        _input_bit_buffer = (_input_bit_buffer << BITS) And &HFFFFFFFFL
        _input_bit_count -= BITS
        Return CInt(returnValue)
    End Function
End Class
