Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Globalization

''' <summary>
''' Shared conversions between decimal text, hex strings, byte arrays and bit positions for device
''' data types. BitConverter produces the machine's byte order, which is least significant byte
''' first on a little-endian machine. The reverseByteOrder options flip that order.
''' </summary>
Public Class BinaryUtils

#Region "Public Enumerations"
    ''' ----- BitOrderingEnum -----
    ''' <summary> Specific Methods dealing with "bytes" Binary Data.</summary>
    ''' <description> This enumeration of available options specifies the bit
    ''' ordering for a given channel instance, such as Bank[1], Channel[1].
    ''' Binary ordering is described by Basler Technote 041.  
    ''' </description>
    ' ---------------------------
    Public Enum BitOrderingEnum

        ''' <summary>
        ''' In this bit ordering, the first bit is the the most-
        ''' significant (leftmost) bit.
        ''' </summary>
        Bit0LocationOnLeft


        ''' <summary>
        ''' In this type of ordering, the first bit is the 
        ''' right-most, or least-signficant bit.
        ''' </summary>
        Bit0LocationOnRight

        BitZeroRight = Bit0LocationOnRight
        ZeroIsMSB = Bit0LocationOnLeft
        RightToLeft = Bit0LocationOnRight
        BigEndian = Bit0LocationOnLeft
        LsbFirst = Bit0LocationOnRight
        Descending = Bit0LocationOnRight
        MsbFirst = Bit0LocationOnLeft
    End Enum
#End Region

#Region "Public Shared Functions"
    ''' ----- ByteArrayToHex -----
    ''' <summary>Returns a hex string given a byte array</summary>
    ''' <param name="bytes"></param>
    ''' <returns><c>String</c></returns>
    ' --------------------
    Public Shared Function ByteArrayToHex(ByVal bytes() As Byte,
                                          Optional ByVal withHyphens As Boolean = False) As String
        ' initialize return value
        Dim hex As String = ""

        ' check for null or empty array
        If (bytes Is Nothing) OrElse (bytes.Length <= 0) Then
            ' return a single 2-character byte
            Return "00"
        End If

        ' use standard conversion function - always returns with hyphens between bytes
        hex = System.BitConverter.ToString(bytes)

        ' unless we were asked to return hex with hyphens, remove them
        If (Not withHyphens) Then
            ' BitConverter gives "0A-1B" for {&H0A, &H1B}, and this yields "0A1B". An empty or
            ' Nothing array already returned "00", the same text as a single zero byte.
            hex = hex.Replace("-", "")
        End If

        Return hex
    End Function

    ''' ----- ByteToHex -----
    ''' <summary>Returns a hex string of a Byte</summary>
    ''' <param name="value"></param>
    ''' <returns><c>String</c></returns>
    ''' <remarks>This function was strictly implemented to handle the 
    ''' "Unsigned 8 Bit Integer" data type
    ''' </remarks>
    ' --------------------
    Public Shared Function ByteToHex(ByVal value As Byte) As String
        ' X2 pads to two uppercase digits: 10 gives "0A" and 255 gives "FF".
        Dim hexString As String = value.ToString("X2")

        Return hexString
    End Function

    ''' ----- SByteToHex -----
    ''' <summary>Returns a hex string of a SByte</summary>
    ''' <param name="value"></param>
    ''' <returns>String</returns>
    ' ----------------------
    Public Shared Function SByteToHex(ByVal value As SByte) As String
        ' X2 formats the two's-complement bits of an SByte: -1 gives "FF", -128 gives "80" and 5
        ' gives "05".
        Dim hexString As String = value.ToString("X2")

        Return hexString
    End Function

    ''' ----- StringToHex -----
    ''' <summary>Returns a hex string from a string.   1 ascii charactre = 1 byte.</summary>
    ''' <param >already in hex</param>
    ''' <returns>String</returns>
    ' ----------------------
    Public Shared Function StringToHex(ByVal value As String) As String
        ' Visual Basic's Hex formats a numeric value, so the text is read as a number rather than
        ' encoded byte by byte: "255" gives "FF".
        Return Hex(value)
    End Function

    ''' ----- SingleToByteArray -----
    ''' <summary>Converts a float (single data type) to a byte array</summary>
    ''' <param name="value"></param>
    ''' <returns>`Byte()`</returns>
    ' ----------------------
    Public Shared Function SingleToByteArray(ByVal value As Single) As Byte()
        ' Always 4 bytes, in machine byte order.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        Return bytes
    End Function

    ''' ----- DoubleToByteArray -----
    ''' <summary>Converts a double to a byte array</summary>
    ''' <param name="value"></param>
    ''' <returns>`Byte()`</returns>
    ' ------------------------
    Public Shared Function DoubleToByteArray(ByVal value As Double) As Byte()
        ' Always 8 bytes, in machine byte order.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        Return bytes
    End Function

    ''' ----- Int32ToByteArray -----
    ''' <summary>Converts an Int32 to a byte array.  (4 Bytes)</summary>
    ''' <param name="value"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is False</param>
    ''' <returns>`Byte()`</returns>
    ' ---------------------------
    Public Shared Function Int32ToByteArray(ByVal value As Int32,
                                            Optional ByVal reverseByteOrder As Boolean = False) As Byte()

        ' On a little-endian machine 1 gives {01,00,00,00}, and reversing it gives {00,00,00,01}.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        ' reverse the order of the bytes if necessary
        If reverseByteOrder = True Then
            Array.Reverse(bytes)
        End If

        Return bytes
    End Function

    ''' ----- Int64ToByteArray -----
    ''' <summary>Converts an Int64 to a byte array.   (8 bytes)</summary>
    ''' <param name="value"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is False</param>
    ''' <returns>`Byte()`</returns>
    ' ----------------------
    Public Shared Function Int64ToByteArray(ByVal value As Int64,
                                            Optional ByVal reverseByteOrder As Boolean = False) As Byte()

        ' Always 8 bytes, least significant first on a little-endian machine.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)
        ' reverse the order of the bytes if necessary
        If reverseByteOrder = True Then
            Array.Reverse(bytes)
        End If

        Return bytes
    End Function

    ''' ----- UInt32ToByteArray -----
    ''' <summary>Converts an UInt32 to a byte array.  (4 bytes)</summary>
    ''' <param name="value"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is False</param>
    ''' <returns>`Byte()`</returns>
    ' ---------------------------
    Public Shared Function UInt32ToByteArray(ByVal value As UInt32,
                                             Optional ByVal reverseByteOrder As Boolean = False) As Byte()

        ' Always 4 bytes; the same layout as Int32 for values up to Int32.MaxValue.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        ' reverse the order of the bytes if necessary
        If reverseByteOrder = True Then
            Array.Reverse(bytes)
        End If

        Return bytes
    End Function

    ''' ----- Int16ToByteArray -----
    ''' <summary>Converts an Int16 to a byte array.  (2 bytes)</summary>
    ''' <param name="value"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is False</param>
    ''' <returns>`Byte()`</returns>
    ' ---------------------------
    Public Shared Function Int16ToByteArray(ByVal value As Int16,
                                            Optional ByVal reverseByteOrder As Boolean = False) As Byte()

        ' Always 2 bytes: -2 gives {FE,FF} on a little-endian machine.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        ' reverse the order of the bytes if necessary
        If reverseByteOrder = True Then
            Array.Reverse(bytes)
        End If

        Return bytes
    End Function

    ''' ----- UInt16ToByteArray -----
    ''' <summary>Converts an UInt16 to a byte array.  (2 bytes)</summary>
    ''' <param name="value"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is False</param>
    ''' <returns>`Byte()`</returns>
    ' ---------------------------
    Public Shared Function UInt16ToByteArray(ByVal value As UInt16,
                                             Optional ByVal reverseByteOrder As Boolean = False) As Byte()

        ' Always 2 bytes: 258 gives {02,01} on a little-endian machine.
        Dim bytes() As Byte = System.BitConverter.GetBytes(value)

        ' reverse the order of the bytes if necessary
        If reverseByteOrder = True Then
            Array.Reverse(bytes)
        End If

        Return bytes
    End Function

    ''' ----- AsciiToByteArray -----
    ''' <summary>Converts an ascii string to a byte array.</summary>
    ''' <param name="value"></param>
    ''' <returns>`Byte()`</returns>
    ' ----------------------
    Public Shared Function AsciiToByteArray(ByVal value As String) As Byte()
        Dim bytes() As Byte

        ' UTF8 is used, so ASCII text gives one byte per character, but a character above 127
        ' takes 2 to 4 bytes. Nothing throws ArgumentNullException.
        bytes = System.Text.Encoding.UTF8.GetBytes(value)

        Return bytes
    End Function

    ''' ----- HexToByteArray -----
    ''' <summary>Convert all hex pairs into byte values.</summary>
    ''' <param name="hexValue">id no delimiters between each byte</param>
    ''' <param name="discarded">how many characters were discarded because they
    ''' were not hex digits</param>
    ''' <remarks>
    ''' Explicitly note that there must be no delimiters between bytes.
    ''' <para></para>
    ''' Also note that all spaces, punctuation, etc. will be automatically 
    ''' discarded and the path processed will continue.  It should appear to work
    ''' but the Hex data will be garbage.  So it is critical to record the number
    ''' of dropped characters.</remarks>
    ''' <returns>`Byte()`</returns>
    ' -----------------
    Public Shared Function HexToByteArray(ByVal hexValue As String,
                                          ByRef discarded As Integer) As Byte()
        ' initialize array and counter
        Dim byteArray() As Byte = {}
        Dim aChar As Char

        ' The count is reset so it reflects only this call, not a value the caller passed in.
        discarded = 0

        Try
            Dim allHexChars As New StringBuilder
            ' hexValue must not be Nothing. Every non-hex character is skipped and counted, so
            ' "0A-1B" gives {&H0A, &H1B} with discarded = 1.
            For Each aChar In hexValue.ToCharArray
                ' check if character is a valid hex digit
                If IsHexDigit(aChar) = True Then
                    allHexChars.Append(aChar)
                Else
                    ' keep accurate count of discarded (bogus) hex characters
                    discarded = discarded + 1
                End If
            Next

            ' we must have the EXACT amount of Hex characters
            '   in order to convert to bytes
            If allHexChars.Length Mod 2 <> 0 Then
                ' not an even multiple of two hex chars to make one byte...so remove last char
                discarded = discarded + 1
                ' An odd count of hex digits drops the last one: "ABC" gives {&HAB} with discarded
                ' = 1.
                allHexChars.Remove(allHexChars.Length - 1, 1)
            End If

            ' each byte consists of 2 hex characters
            ReDim byteArray(CInt(allHexChars.Length / 2) - 1)

            Dim tempByteString As String = ""
            Dim startIndex As Integer = 0
            Dim tempAllHexString As String = allHexChars.ToString

            ' Empty input, or input with no hex digits, sizes the array to zero, so the loop does
            ' not run and an empty array is returned.
            For byteIndex As Integer = 0 To byteArray.Length - 1
                ' build byte string of two hex characters
                tempByteString = tempAllHexString.Substring(startIndex, 2)
                ' convert hex to byte and insert into byteArray
                byteArray(byteIndex) = BinaryUtils.HexToByte(tempByteString)
                ' increment next start index 2 characters ahead
                startIndex += 2
            Next

        Catch ex As Exception
            ' The exception is rethrown unchanged, with its stack trace kept.
            Throw
        End Try

        Return byteArray

    End Function

    ''' ----- IsHexDigit -----
    ''' <summary>Returns True if the specified character is a 
    ''' valid hexadecimal digit [0-9 A-F]
    ''' </summary>
    ''' <param name="c">char</param>
    ''' <returns>Boolean</returns>
    ' -----------------
    Public Shared Function IsHexDigit(ByVal c As Char) As Boolean
        ' declare and set up hex constants
        Dim UpChar As Integer
        ' Code points are compared: "A" to "F" are 65 to 70, and "0" to "9" are 48 to 57. Any
        ' other character, including non-ASCII digits, is rejected.
        Dim HexUpA As Integer = Convert.ToInt32("A"c)
        Dim Hex0 As Integer = Convert.ToInt32("0"c)

        ' force upper case, as A-F and a-f are both valid hex digits. We're
        ' ignoring lower case to speed up the search
        c = Char.ToUpper(c)

        UpChar = Convert.ToInt32(c)

        ' first check if A to F
        If (UpChar >= HexUpA And UpChar < (HexUpA + &H6)) Then
            ' character is "A" to "F"
            Return True
        ElseIf (UpChar >= Hex0 And UpChar < (Hex0 + &HA)) Then
            ' character is a valid number digit (0-9)
            Return True
        Else
            ' not a valid hex digit
            Return False
        End If

    End Function

    ''' ----- HexToByte -----
    ''' <summary>Converts a single pair of Hex characters into a single byte</summary>
    ''' <param name="hex">1 byte represented as a string of 2 Hex characters</param>
    ''' <returns>Byte</returns>
    ' --------------------
    Public Shared Function HexToByte(ByVal hex As String) As Byte
        Dim value As Byte

        ' The base-16 parse accepts upper or lower case. More than two significant digits, such as
        ' "1FF", throws OverflowException.
        value = System.Convert.ToByte(hex, 16)
        Return value
    End Function

    ''' ----- HexToSByte -----
    ''' <summary>Converts a byte pair in hex to its signed integer value.</summary>
    ''' <param name="hex"></param>
    ''' <returns>SByte</returns>
    ''' <remarks>This function was implemented to handle the 
    ''' "Signed 8 Bit Integer" data type.
    ''' </remarks>
    ' ----------------------
    Public Shared Function HexToSByte(ByVal hex As String) As SByte
        Dim value As SByte

        ' The base-16 parse reads two's complement: "FF" gives -1, "80" gives -128 and "7F" gives
        ' 127.
        value = System.Convert.ToSByte(hex, 16)
        Return value
    End Function

    ''' ----- ByteArrayToAscii -----
    ''' <summary>Converts a byte array to a ASCII string</summary>
    ''' <param name="bytes">an array of bytes</param>
    ''' <returns>String</returns>
    ' --------------------------
    Public Shared Function ByteArrayToAscii(ByVal bytes() As Byte) As String
        Dim assciiString As String

        ' Bytes are decoded as UTF8, so invalid sequences become replacement characters instead of
        ' throwing.
        assciiString = System.Text.Encoding.UTF8.GetString(bytes)
        Return assciiString
    End Function

    ''' ----- ByteArrayToInt32 -----
    ''' <summary>Converts a byte array to an Int32</summary>
    ''' <summary>Should be 4 bytes</summary>
    ''' <param name="bytes">an array of bytes</param>
    ''' <returns><c>Int32</c></returns>
    ' ---------------------------
    Public Shared Function ByteArrayToInt32(ByVal bytes() As Byte) As Int32
        ' Reads the first 4 bytes in machine order. Extra bytes are ignored, and fewer than 4
        ' throws ArgumentException.
        Return System.BitConverter.ToInt32(bytes, 0)
    End Function

    ''' ----- ByteArrayToInt64 -----
    ''' <summary>Converts a byte array to a Int64</summary>
    ''' <param name="bytes">an array of bytes</param>
    ''' <returns><c>Int64</c></returns>
    ' ---------------------------
    Public Shared Function ByteArrayToInt64(ByVal bytes() As Byte) As Int64
        ' Reads the first 8 bytes; fewer than 8 throws ArgumentException.
        Return System.BitConverter.ToInt64(bytes, 0)
    End Function

    ''' ----- ByteArrayToUInt32 -----
    ''' <summary>Converts a byte array to an UInt32</summary>
    ''' <summary>Should be 4 bytes</summary>
    ''' <param name="bytes">an array of bytes.</param>
    ''' <returns><c>UInt32</c></returns>
    ' ---------------------------
    Public Shared Function ByteArrayToUInt32(ByVal bytes() As Byte) As UInt32
        ' Reads the first 4 bytes; {FF,FF,FF,FF} gives 4294967295.
        Return System.BitConverter.ToUInt32(bytes, 0)
    End Function

    ''' ----- ByteArrayToInt16 -----
    ''' <summary>Converts a byte array to an Int16.</summary>
    ''' <summary>Should be 2 bytes</summary>
    ''' <param name="bytes">an array of bytes.</param>
    ''' <returns><c>Int16</c></returns>
    ' ---------------------------
    Public Shared Function ByteArrayToInt16(ByVal bytes() As Byte) As Int16
        ' Reads the first 2 bytes; {FF,FF} gives -1 on a little-endian machine.
        Return System.BitConverter.ToInt16(bytes, 0)
    End Function

    ''' ----- ByteArrayToUInt16 -----
    ''' <summary>Converts a byte array to an UInt16</summary>
    ''' <summary>Should be 2 bytes</summary>
    ''' <param name="bytes">an array of bytes.</param>
    ''' <returns><c>UInt16</c></returns>
    ' ---------------------------
    Public Shared Function ByteArrayToUInt16(ByVal bytes() As Byte) As UInt16
        ' Reads the first 2 bytes; {FF,FF} gives 65535.
        Return System.BitConverter.ToUInt16(bytes, 0)
    End Function

    ''' ----- ByteArrayToSingle -----
    ''' <summary>Converts an array of bytes to a Single (float in c++)</summary>
    ''' <param name="bytes">an array of bytes.</param>
    ''' <returns>Single</returns>
    ' -------------------------
    Public Shared Function ByteArrayToSingle(ByVal bytes() As Byte) As Single
        ' Reads the first 4 bytes as an IEEE 754 single: {00,00,80,3F} gives 1 on a little-endian
        ' machine.
        Return System.BitConverter.ToSingle(bytes, 0)
    End Function

    ''' ----- ByteArrayToDouble -----
    ''' <summary>Converts an array of bytes to a Double</summary>
    ''' <param name="bytes">an array of bytes.</param>
    ''' <returns>Double</returns>
    ' -------------------------
    Public Shared Function ByteArrayToDouble(ByVal bytes() As Byte) As Double
        ' Reads the first 8 bytes as an IEEE 754 double.
        Return System.BitConverter.ToDouble(bytes, 0)
    End Function

    ''' ----- HexToBinary -----
    ''' <summary>Converts Hex value to binary value</summary>
    ''' <param name="value"></param>
    ''' <returns>String</returns>
    ' ----------------------
    Public Shared Function HexToBinary(ByVal value As String) As String
        Try
            ' Odd-length input returns an empty string instead of throwing.
            If value.Length Mod 2 > 0 Then
                Return ""
            End If

            Dim byteCount As Integer = CInt(value.Length / 2)
            Dim result As String = ""

            ' parse through every two digits of the string
            For i As Integer = 0 To byteCount - 1
                ' convert every two digits into their binary value and concatenate them together
                Dim singleByte As String = Convert.ToString(Byte.Parse(value.Substring(i * 2, 2), System.Globalization.NumberStyles.HexNumber), 2)
                ' Convert.ToString with base 2 drops leading zeros (5 gives "101"), so each byte
                ' is padded to exactly 8 characters.
                If singleByte.Length < 8 Then
                    For j As Integer = 1 To 8 - singleByte.Length
                        singleByte = "0" & singleByte
                    Next
                End If

                ' Each byte adds 8 characters: "0A1B" gives "0000101000011011".
                result += singleByte
            Next

            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ----- BinaryToInt64 -----
    ''' <summary>Converts Binary value to an Int64</summary>
    ''' <param name="value"></param>
    ''' <returns><c>Int64</c></returns>
    ' ----------------------
    Public Shared Function BinaryToInt64(ByVal value As String) As Int64
        ' 64 binary digits beginning with 1 give a negative number in two's complement. More than
        ' 64 digits throws OverflowException.
        BinaryToInt64 = Convert.ToInt64(value, 2)
    End Function

    ''' ----- HexToInt32 -----
    ''' <summary>Converts Hex value to Int32</summary>
    ''' <param name="value"></param>
    ''' <returns><c>Int32</c></returns>
    ' ----------------------
    Public Shared Function HexToInt32(ByVal value As String) As Int32
        ' Read as two's complement: "FFFFFFFF" gives -1. More than 8 significant digits throws
        ' OverflowException.
        HexToInt32 = Convert.ToInt32(value, 16)
    End Function

#Region "Compound Functions"
    ''' ----- ConvertAsciiToHex -----
    ''' <summary>Take an Ascii string and return its Hex string representation.</summary>
    ''' <param name="asciiValue"></param>
    ''' <param name="type">The Deivice Data type (ex. Int32)</param>
    ''' <param name="reverseByteOrder">Optional.  Default is True</param>
    ''' <example>Given ascii of "1234" and type of Int32, then return "C1C0CBBA"</example>
    ' ----------------------
    Public Shared Function ConvertAsciiToHex(ByVal asciiValue As String,
                                             ByVal type As DeviceDataType,
                                             Optional ByVal reverseByteOrder As Boolean = True) As String
        Dim hexString As String = String.Empty
        Dim asciiAsByteArray() As Byte

        Try
            ' In Visual Basic, Nothing compares equal to String.Empty, so both return an empty
            ' string for every type.
            If asciiValue = String.Empty Then
                Return hexString
            End If

            ' A type with no Case here, such as ByteArray, leaves the result as String.Empty.
            Select Case type
                Case DeviceDataType.INT32
                    ' CInt parses with the current culture and rounds fractional text instead of
                    ' rejecting it.
                    asciiAsByteArray = Int32ToByteArray(CInt(asciiValue), False)
                    ' Reversing on a little-endian machine gives big-endian hex: 1234 (&H4D2)
                    ' becomes {D2,04,00,00}, then {00,00,04,D2}, then "000004D2".
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)


                Case DeviceDataType.INT16
                    asciiAsByteArray = Int16ToByteArray(CShort(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)

                Case DeviceDataType.UINT32
                    ' Convert.ToUInt32 rejects fractional text with FormatException and negative
                    ' text with OverflowException.
                    asciiAsByteArray = UInt32ToByteArray(Convert.ToUInt32(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)

                Case DeviceDataType.UINT16
                    asciiAsByteArray = UInt16ToByteArray(Convert.ToUInt16(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)

                Case DeviceDataType.SignedByte
                    ' A single byte has no order to reverse: "-1" gives "FF".
                    hexString = SByteToHex(Convert.ToSByte(asciiValue, 10))

                Case DeviceDataType.Byte
                    ' CByte throws OverflowException outside 0 to 255.
                    hexString = ByteToHex(CByte(asciiValue))

                Case DeviceDataType.String
                    ' Strings are never reversed; bytes stay in text order, so "AB" gives "4142".
                    asciiAsByteArray = AsciiToByteArray(asciiValue)
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)

                Case DeviceDataType.Single
                    ' CSng uses the current culture's decimal separator. 1 gives "3F800000" after
                    ' reversal on a little-endian machine.
                    asciiAsByteArray = SingleToByteArray(CSng(asciiValue))
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)

                Case DeviceDataType.Double
                    ' 1 gives "3FF0000000000000" after reversal on a little-endian machine.
                    asciiAsByteArray = DoubleToByteArray(CDbl(asciiValue))
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If
                    hexString = ByteArrayToHex(asciiAsByteArray, withHyphens:=False)
                Case DeviceDataType.FileStream
                    ' File stream content is expected to be hex already and passes through
                    ' unchanged.
                    hexString = asciiValue
                Case DeviceDataType.ByteArray
                    ' A byte array (bit mask) is held as its hex text already.
                    hexString = asciiValue
            End Select

        Catch ex As Exception
            Throw
        End Try

        Return hexString

    End Function

    ''' ----- ConvertHexToAscii -----
    ''' <summary>Take a Hex string and return its Ascii string representation</summary>
    ''' <param name="hexValue">in hex with no delimites</param>
    ''' <param name="type"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is True</param>
    ''' <returns>String</returns>
    ''' <example>Given "C1C0CBBA" and Int32 then return "1234"</example>
    ' -------------------------
    Public Shared Function ConvertHexToAscii(hexValue As String,
                                             type As DeviceDataType,
                                             Optional ByVal reverseByteOrder As Boolean = True) As String
        Dim asciiValue As String = ""

        Try
            ' The length check runs before any conversion. UINT32, UINT16, SignedByte, String and
            ' FileStream pass it at any length.
            If Not CheckHexLength(hexValue, type) Then
                Throw New Exception(String.Format(MLString.ml_string(32, "Invalid Hex Value of type '{0}': {1}"), type.ToString, hexValue))
            End If

            Dim convertedByteArray() As Byte

            ' convert Hex to Ascii according to the Device Data Type
            Select Case type
                Case DeviceDataType.INT32

                    ' A literal is passed to the ByRef count, so the discard count is lost and
                    ' non-hex characters are silently dropped.
                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    ' reverse order of bytes if necessary
                    If reverseByteOrder Then
                        ' This undoes the big-endian order written by ConvertAsciiToHex:
                        ' "000004D2" gives {D2,04,00,00}, which is 1234 on a little-endian
                        ' machine.
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim intValue As Integer = BinaryUtils.ByteArrayToInt32(convertedByteArray)
                    asciiValue = intValue.ToString

                Case DeviceDataType.INT16

                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    If reverseByteOrder Then
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim int16Value As Int16 = BinaryUtils.ByteArrayToInt16(convertedByteArray)
                    asciiValue = int16Value.ToString

                Case DeviceDataType.UINT32, DeviceDataType.IPAddress

                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    If reverseByteOrder Then
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim uint32Value As UInteger = BinaryUtils.ByteArrayToUInt32(convertedByteArray)
                    asciiValue = uint32Value.ToString

                Case DeviceDataType.UINT16

                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    If reverseByteOrder Then
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim uint16Value As UInt16 = BinaryUtils.ByteArrayToUInt16(convertedByteArray)
                    asciiValue = uint16Value.ToString

                Case DeviceDataType.SignedByte
                    ' Read as two's complement: "FF" gives "-1".
                    Dim value As SByte = BinaryUtils.HexToSByte(hexValue)
                    asciiValue = value.ToString

                Case DeviceDataType.Byte
                    ' "0A" gives "10".
                    Dim value As Byte = BinaryUtils.HexToByte(hexValue)
                    asciiValue = value.ToString

                Case DeviceDataType.String

                    ' Strings ignore reverseByteOrder: "4142" gives "AB".
                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)
                    asciiValue = BinaryUtils.ByteArrayToAscii(convertedByteArray)

                Case DeviceDataType.Single

                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    If reverseByteOrder Then
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim floatValue As Single = BinaryUtils.ByteArrayToSingle(convertedByteArray)
                    ' ToString uses the current culture's decimal separator, matching the CSng
                    ' parse used in the opposite direction.
                    asciiValue = floatValue.ToString

                Case DeviceDataType.Double

                    convertedByteArray = BinaryUtils.HexToByteArray(hexValue, 0)

                    If reverseByteOrder Then
                        Array.Reverse(convertedByteArray)
                    End If

                    Dim doubleValue As Double = BinaryUtils.ByteArrayToDouble(convertedByteArray)
                    asciiValue = doubleValue.ToString

                Case DeviceDataType.FileStream
                    ' File stream content is returned as the same hex text.
                    asciiValue = hexValue
                Case DeviceDataType.ByteArray
                    ' A byte array (bit mask) is its hex text, as a file stream.
                    asciiValue = hexValue
            End Select

        Catch ex As Exception
            Throw
        End Try

        Return asciiValue

    End Function

    ''' <summary>
    ''' Turns raw device bytes into display text. Unlike the other conversions, reverseByteOrder
    ''' defaults to False here.
    ''' </summary>
    Public Shared Function ConvertDeviceDataTypeFromByteArrayToString(ByVal Databytes() As Byte,
                                                                      ByVal type As DeviceDataType,
                                                                      Optional ByVal reverseByteOrder As Boolean = False) As String
        Dim ReturnString As String = String.Empty
        Try
            If reverseByteOrder Then
                ' Array.Reverse works in place on the caller's array, so the caller's Databytes is
                ' left reversed after this call.
                Array.Reverse(Databytes)
            End If

            Select Case type
                Case DeviceDataType.INT32

                    ReturnString = ByteArrayToInt32(Databytes).ToString

                Case DeviceDataType.INT16

                    ReturnString = ByteArrayToInt16(Databytes).ToString

                Case DeviceDataType.UINT32, DeviceDataType.IPAddress
                    ReturnString = ByteArrayToUInt32(Databytes).ToString

                Case DeviceDataType.UINT16

                    ReturnString = ByteArrayToUInt16(Databytes).ToString

                Case DeviceDataType.SignedByte

                    ' Byte and SignedByte come back as hex, not decimal: {&HFF} gives "FF".
                    ReturnString = ByteArrayToHex(Databytes).ToString

                Case DeviceDataType.Byte

                    ReturnString = ByteArrayToHex(Databytes).ToString

                Case DeviceDataType.String

                    ' With reversal requested, the string's characters come out in reverse order.
                    ReturnString = ByteArrayToAscii(Databytes).ToString

                Case DeviceDataType.Single

                    ReturnString = ByteArrayToSingle(Databytes).ToString

                Case DeviceDataType.Double

                    ReturnString = ByteArrayToDouble(Databytes).ToString

                Case DeviceDataType.FileStream

                    ' The result is hex without hyphens, and an empty array gives "00".
                    ReturnString = ByteArrayToHex(Databytes).ToString
                Case DeviceDataType.ByteArray

                    ReturnString = ByteArrayToHex(Databytes).ToString

            End Select

        Catch ex As Exception
            Throw
        End Try

        Return ReturnString
    End Function

    ''' ----- ConvertAsciiToByteArray -----
    ''' <summary>Take an ascii string and convert it to specific data type of byte array.</summary>
    ''' <param name="asciiValue"></param>
    ''' <param name="type"></param>
    ''' <param name="reverseByteOrder">Optional.  Default is True</param>
    ''' <returns>`Byte()`</returns>
    ' ----------------------
    Public Shared Function ConvertAsciiToByteArray(ByVal asciiValue As String,
                                                   ByVal type As DeviceDataType,
                                                   Optional ByVal reverseByteOrder As Boolean = True) As Byte()

        Dim asciiAsByteArray() As Byte = {}

        Try
            ' Nothing or empty text gives an empty array for every type.
            If asciiValue = String.Empty Then
                Return New Byte() {}
            End If

            Select Case type
                Case DeviceDataType.INT32
                    asciiAsByteArray = Int32ToByteArray(CInt(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.INT16
                    asciiAsByteArray = Int16ToByteArray(CShort(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.UINT32
                    asciiAsByteArray = UInt32ToByteArray(Convert.ToUInt32(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.UINT16
                    asciiAsByteArray = UInt16ToByteArray(Convert.ToUInt16(asciiValue), False)
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.SignedByte
                    Dim valueHexString As String = SByteToHex(Convert.ToSByte(asciiValue, 10))
                    ' The value goes through hex text: "-1" gives "FF", which gives {&HFF}.
                    asciiAsByteArray = BinaryUtils.HexToByteArray(valueHexString, 0)

                Case DeviceDataType.Byte
                    Dim valueHexString As String = ByteToHex(CByte(asciiValue))
                    asciiAsByteArray = BinaryUtils.HexToByteArray(valueHexString, 0)

                Case DeviceDataType.String
                    asciiAsByteArray = AsciiToByteArray(asciiValue)

                Case DeviceDataType.Single
                    asciiAsByteArray = SingleToByteArray(CSng(asciiValue))
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.Double
                    asciiAsByteArray = DoubleToByteArray(CDbl(asciiValue))
                    If reverseByteOrder Then
                        Array.Reverse(asciiAsByteArray)
                    End If

                Case DeviceDataType.FileStream
                    ' The text is taken as hex. Non-hex characters are dropped with no count, and
                    ' an odd final digit is dropped.
                    asciiAsByteArray = BinaryUtils.HexToByteArray(asciiValue, 0)

                Case DeviceDataType.ByteArray
                    asciiAsByteArray = BinaryUtils.HexToByteArray(asciiValue, 0)

                Case DeviceDataType.IPAddress
                    asciiAsByteArray = System.Net.IPAddress.Parse(asciiValue).GetAddressBytes()

            End Select

        Catch ex As Exception
            ' The culture is recorded because CInt, CSng and CDbl parse the text with it. The same
            ' input can fail under one culture and pass under another.
            ex.Data.Add("Current Region", System.Threading.Thread.CurrentThread.CurrentCulture.EnglishName)
            ex.Data.Add("String value to be converted", asciiValue)
            ex.Data.Add("DataType", type)
            Throw
        End Try

        Return asciiAsByteArray

    End Function

    ''' <summary>
    ''' Checks the number of characters, two per byte, for fixed-size types. A type with no Case, or
    ''' with an empty Case, returns True for any length.
    ''' </summary>
    Public Shared Function CheckHexLength(ByVal hexValue As String, ByVal type As DeviceDataType) As Boolean
        Dim CheckLength As Boolean = True

        Select Case type
            Case DeviceDataType.INT32
                ' 8 hex digits are 4 bytes.
                If hexValue.Length <> 8 Then
                    CheckLength = False
                End If
            Case DeviceDataType.INT16
                If hexValue.Length <> 4 Then
                    CheckLength = False
                End If
            Case DeviceDataType.Byte
                If hexValue.Length <> 2 Then
                    CheckLength = False
                End If
            Case DeviceDataType.Single
                ' A single is 4 bytes, so 8 hex digits.
                If hexValue.Length <> 8 Then
                    CheckLength = False
                End If
            Case DeviceDataType.Double
                ' A double is 8 bytes, so 16 hex digits.
                If hexValue.Length <> 16 Then
                    CheckLength = False
                End If
            Case DeviceDataType.SignedByte
            Case DeviceDataType.String
        End Select

        Return CheckLength

    End Function

    ''' ----- SystemIsLittleEndian -----
    ''' <summary>Returns True is the current system uses a little Endian byte order, otherwise returns false.</summary>
    ''' <returns>Boolean</returns>
    ' ----------------------------
    Public Shared Function SystemIsLittleEndian() As Boolean
        ' This is True on x86 and x64 machines.
        If System.BitConverter.IsLittleEndian Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' ----- ByteArrayEndsWithData -----
    ''' <summary>Check to see if the source byte array ends with the specified array of bytes.</summary>
    ''' <param name="source"></param>
    ''' <param name="data"></param>
    ''' <returns>Boolean</returns>
    ' -------------------------
    Public Shared Function ByteArrayEndsWithData(ByVal source As Byte(), ByVal data As Byte()) As Boolean
        Dim IsEndWithData As Boolean = True
        Dim sourceArrayLength As Integer = source.Length
        Dim dataArrayLength As Integer = data.Length

        ' An empty data array always matches, and a source shorter than data never matches. Source
        ' {1,2,3} with data {2,3} gives True.
        If sourceArrayLength >= dataArrayLength Then
            Dim lastDataInSource As Byte() = New Byte(dataArrayLength - 1) {}
            Array.Copy(source, (sourceArrayLength - dataArrayLength), lastDataInSource, 0, dataArrayLength)
            For i As Integer = 0 To dataArrayLength - 1
                If lastDataInSource(i) <> data(i) Then
                    IsEndWithData = False
                    Exit For
                End If
            Next
        Else
            IsEndWithData = False
        End If

        Return IsEndWithData
    End Function


    ''' ----- RemoveDataFromEndOfByteArray -----
    ''' <summary>Remove the designated data from the end of the source byte array.</summary>
    ''' <param name="source"></param>
    ''' <param name="dataToRemove"></param>
    ' --------------------------------------
    Public Shared Sub RemoveDataFromEndOfByteArray(ByRef source As Byte(), ByVal dataToRemove As Byte())
        ' Only the length of dataToRemove is used and its contents are not compared, so callers
        ' check ByteArrayEndsWithData first. {1,2,3,4} with a 2-byte dataToRemove gives {1,2}, and
        ' a shorter source is left unchanged.
        Dim sourceArrayLength As Integer = source.Length
        Dim dataArrayLength As Integer = dataToRemove.Length

        If sourceArrayLength >= dataArrayLength Then
            Dim removedData As Byte() = New Byte(sourceArrayLength - dataArrayLength - 1) {}
            Array.Copy(source, 0, removedData, 0, removedData.Length)
            ' The caller's variable now points to a new, shorter array; the old array is not
            ' modified.
            source = removedData
        End If
    End Sub


    ''' ----- AppendDataToByteArray -----
    ''' <summary>Append data to a given byte array.</summary>
    ''' <param name="data"></param>
    ''' <param name="buffer"></param>
    ''' <remarks>You should supply a byte array to lhsBuffer.  If the lhsBuffer byte array is Nothing
    ''' or of length zero, then this method will return the rhsBuffer to the caller.
    ''' The item that is passed in to rhsBuffer, is actually modified.
    ''' </remarks>
    ' ----------------------------------
    Public Shared Sub AppendDataToByteArray(ByVal data() As Byte, ByRef buffer() As Byte)

        ' buffer may be Nothing or an empty array; either is treated as empty.
        Dim oldLhsBuffer() As Byte = If(buffer, New Byte() {})
        ' The new array is sized for both parts: {1,2} with data {3} gives {1,2,3}. buffer is
        ' replaced and the old array is left as it was.
        Dim totalBytes(oldLhsBuffer.Length + data.Length - 1) As Byte

        ' Insert the LHS
        If oldLhsBuffer.Length > 0 Then
            Array.Copy(oldLhsBuffer, 0, totalBytes, 0, oldLhsBuffer.Length)
        End If

        ' Append the rhsBuffer
        Array.Copy(data, 0, totalBytes, oldLhsBuffer.Length, data.Length)

        ' Reset the Buffers
        buffer = totalBytes

    End Sub

    ''' ----- GetNewBuffer -----
    ''' <summary> Get a new Byte array sub-section of the passed in Array.</summary>
    ''' <example>   ' Return the first half of a buffer
    '''     GetNewBuffer(oldBuffer, oldBuffer.length / 2)
    ''' </example>
    ' ------------------------
    Public Shared Function GetNewBuffer(ByVal oldBuffer() As Byte,
                                        ByVal newSize As Integer,
                                        Optional ByVal srcIndex As Integer = 0,
                                        Optional ByVal destIndex As Integer = 0) As Byte()
        Dim newBuffer(newSize - 1) As Byte
        ' Exactly newSize - destIndex bytes are copied from srcIndex onward, so srcIndex + newSize
        ' - destIndex must not exceed oldBuffer.Length or Array.Copy throws.
        Array.Copy(oldBuffer, srcIndex, newBuffer, destIndex, newSize - destIndex)
        Return newBuffer
    End Function

    ''' ----- GetNullBuffer -----
    ''' <summary> Get the null Byte array type</summary>
    ' ------------------------
    Public Shared Function GetNullBuffer() As Byte()
        ' A new empty array is returned each call, not Nothing, so callers can read Length without
        ' a null check.
        Dim nullBuffer() As Byte = {}
        Return nullBuffer
    End Function

#End Region


#End Region

#Region "Public Binary Utilities Functions"
    ''' ----- GetSetBitsFromByteArray -----
    ''' <summary>Return an array of int representing the set bit locations in a byte array.</summary>
    ''' <param name="byteArray"></param>
    ''' <param name="bitOrder"></param>
    ''' <example>Given [01 00] then return possible values [1, 3, 5, 7, 10, 12, 14]</example>
    ''' <returns>Int()</returns>
    ' --------------------------
    Public Shared Function GetSetBitsFromByteArray(ByVal byteArray() As Byte,
                                                   ByVal bitOrder As BitOrderingEnum) As Integer()
        'the number of bytes represented by byteArray
        Dim byteCount As Integer = byteArray.Length

        'Create a List<int> object that will be used to add set bits
        Dim setBitList As New List(Of Integer)()

        'Assume byteCount is 2.  Then do 2*8 - 1 = 15 iterations (0 through 15)
        For bitNum As Integer = 0 To (byteCount * 8) - 1

            'Get the state of the bit at the index of bitNum
            Dim IsSet As Boolean = BinaryUtils.GetBitFromByteArray(byteArray, bitNum, bitOrder)

            'Add the bitNumber to the List if the bit is 1
            If IsSet Then
                setBitList.Add(bitNum)
            End If
        Next

        ' Bit numbers follow bitOrder: {&H01,&H00} gives [0] with Bit0LocationOnRight and [7] with
        ' Bit0LocationOnLeft. An empty array gives an empty result.
        Return setBitList.ToArray()
    End Function


    ''' ----- GetSetBitsFromByteArray -----
    ''' <summary>Return an array of int represent the set bit locations for the collection of bytes in hexString</summary>
    ''' <param name="hexString"></param>
    ''' <param name="bitOrder"></param>
    ''' <example>Given '01 00' then return possible values [1, 3, 5, 7, 10, 12, 14]</example>
    ''' <returns>Int()</returns>
    '----------------------------------------
    Public Shared Function GetSetBitsFromByteArray(ByVal hexString As String,
                                                   ByVal bitOrder As BitOrderingEnum) As Integer()
        ' Non-hex characters are dropped during parsing, so "01 00" and "0100" give the same bits.
        Dim setBits() As Integer = GetSetBitsFromByteArray(BinaryUtils.HexToByteArray(hexString, 0), bitOrder)
        Return setBits
    End Function


    ''' ----- GetBitFromByteArray -----
    ''' <summary>Get the state of the bit</summary>
    ''' <param name="byteArray">Collection of bytes</param>
    ''' <param name="bitNumber">The specified bit to check</param>
    ''' <param name="bitOrder">
    ''' The bit number 7 of first byte or bit number 15 of the second byte would be considered the "0" bit.
    ''' Assume that BitOrder="Bit 0 on right".
    ''' <example>Given "170, 15", and bitNumber= 4 then set the return value as True</example>
    ''' </param>
    ' -------------------------
    Public Shared Function GetBitFromByteArray(ByVal byteArray() As Byte,
                                               ByVal bitNumber As Integer,
                                               Optional ByVal bitOrder As BitOrderingEnum = BitOrderingEnum.Bit0LocationOnRight) As Boolean

        Dim tempValue As Integer = 0
        Dim byteIndex As Integer
        Dim bitIndex As Integer
        ' Bit 10 is byte 1, bit 2. A bit number at or past Length * 8 throws
        ' IndexOutOfRangeException.
        byteIndex = Math.DivRem(bitNumber, 8, bitIndex)

        ' Byte 0 bit 0 on Left or Right
        If bitOrder = BitOrderingEnum.Bit0LocationOnLeft Then
            ' With bit 0 on the left, bit 0 is the most significant bit: &H80 has bit 0 set. In
            ' Visual Basic the shift binds tighter than And, so the mask applies after the shift.
            tempValue = CByte(byteArray(byteIndex) >> (7 - bitIndex) And &H1)
        Else
            ' With bit 0 on the right, bit 0 is the least significant bit: &H01 has bit 0 set.
            tempValue = CByte(byteArray(byteIndex) >> (bitIndex) And &H1)
        End If

        Return tempValue = 1

    End Function

    ''' ----- ToggleBitInByteArray -----
    ''' <summary>Toggle (invert) a given bit in a byte array</summary>
    ''' <param name="byteArray"></param>
    ''' <param name="bitNumber"></param>
    ''' <param name="bitOrder"></param>
    ''' <remarks>This function will toggle the bit in the given byte. Basler numbers bits
    ''' based on CODESYS 3.5 definitions. In CODESYS 3.5, a bit is numbered 0-7 where 7
    ''' is the left-most bit, not the right-most.
    '''</remarks>
    '---------------------------
    Public Shared Function ToggleBitInByteArray(ByVal byteArray() As Byte,
                                                ByVal bitNumber As Integer,
                                                Optional ByVal bitOrder As BitOrderingEnum = BitOrderingEnum.Bit0LocationOnRight) As Byte()
        Dim byteIndex As Integer
        Dim bitIndex As Integer

        ' The passed array is modified in place, and the same reference is returned.
        byteIndex = Math.DivRem(bitNumber, 8, bitIndex)
        ' Byte 0 bit 0 on Left or Right
        If bitOrder = BitOrderingEnum.Bit0LocationOnLeft Then
            ' The mask is at most 128, so CByte cannot overflow. With bit 0 on the left, toggling
            ' bit 9 in {0,0} gives {0,&H40}.
            byteArray(byteIndex) = byteArray(byteIndex) Xor CByte(1 << (7 - bitIndex))
        Else
            ' With bit 0 on the right, toggling bit 9 in {0,0} gives {0,&H02}.
            byteArray(byteIndex) = byteArray(byteIndex) Xor CByte(1 << (bitIndex))
        End If

        Return byteArray
    End Function

    ''' ----- SetBitInByteArray -----
    ''' <summary>Set (or clear) a bit in a byte array</summary>
    ''' <param name="byteArray">The byte array in which to set or clear the bit.
    ''' </param>
    ''' <param name="bitNumber">
    ''' The bit number to set or clear.
    ''' </param>
    ''' <param name="state">
    ''' "True" will set the bit to '1'; "False" will set the bit to '0'.
    ''' </param>
    ''' <param name="bitOrder">
    ''' Assume that BitOrder='Bit 0 on left'.  To set the 4th bit in the
    ''' 1st, call SetBit(byteArray, 4, 0, True, "Bit 0 on left").  In this case,
    ''' byte 0 would be set to 15.
    ''' <para>
    ''' To set the 4th bit in the 1st byte with BitOrder='Bit 0 on right',
    ''' call SetBit(byteArray, 4, 0, True, "Bit 0 on right")  In this case, 
    ''' byte 0 would be set to 8.
    ''' </para></param>
    '-------------------------
    Public Shared Function SetBitInByteArray(ByVal byteArray() As Byte,
                                             ByVal bitNumber As Integer,
                                             ByVal state As Boolean,
                                             ByVal bitOrder As BitOrderingEnum) As Byte()

        Dim byteIndex As Integer
        Dim bitIndex As Integer

        ' The passed array is modified in place, and the same reference is returned.
        byteIndex = Math.DivRem(bitNumber, 8, bitIndex)

        If state Then
            If bitOrder = BitOrderingEnum.Bit0LocationOnLeft Then
                ' Math.Pow returns an exact Double power of two from 1 to 128, so CByte is exact.
                ' Setting bit 4 in {0} with bit 0 on the left gives {8}.
                byteArray(byteIndex) = CByte(byteArray(byteIndex) Or CByte(Math.Pow(2, 7 - bitIndex)))
            Else
                ' Setting bit 4 in {0} with bit 0 on the right gives {16}.
                byteArray(byteIndex) = CByte(byteArray(byteIndex) Or CByte(Math.Pow(2, bitIndex)))
            End If
        Else
            If bitOrder = BitOrderingEnum.Bit0LocationOnLeft Then
                byteArray(byteIndex) = CByte(byteArray(byteIndex) And Not CByte(Math.Pow(2, 7 - bitIndex)))
            Else
                ' Not on a Byte mask gives its byte complement: clearing bit 3 with bit 0 on the
                ' right uses &HF7.
                byteArray(byteIndex) = CByte(byteArray(byteIndex) And Not CByte(Math.Pow(2, bitIndex)))
            End If
        End If

        Return byteArray
    End Function

#End Region

End Class
