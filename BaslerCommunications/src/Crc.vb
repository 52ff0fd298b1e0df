''' <summary>
''' The frame check of the serial framing (ProtocolFramingMethods): CRC-16 with the reflected
''' polynomial &amp;HA001 and start value &amp;HFFFF (the Modbus RTU CRC), over the OPTIONS byte and
''' the data before byte stuffing. The result is low byte first, the order FormatFrame writes
''' and CheckCrc16 compares.
''' </summary>
Public Class Crc

    Public Shared Function GetCrc16(ByVal data() As Byte) As Byte()
        Dim crc As Integer = &HFFFF
        For Each value As Byte In data
            crc = crc Xor value
            For bit As Integer = 0 To 7
                If (crc And 1) = 1 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return New Byte() {CByte(crc And &HFF), CByte((crc >> 8) And &HFF)}
    End Function

End Class
