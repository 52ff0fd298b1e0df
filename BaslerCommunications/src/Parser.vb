' Splits a received byte buffer held in a Parameters object into an 8-byte command header and a
' trailing payload, writing parsed results or an error flag back onto that same object.
' DecomposePacket checks the buffer, then calls DecomposeCommandHeader and, when bytes follow the
' header, DecomposeKeyValuePairs, which reads the parsed header's response flag. HandleErrorPacket
' parses the same trailing bytes as error-value pairs instead. SaveFromParams relies on
' RxKeyValuePairs having been filled first.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports Basler.Utilities.BinaryUtils


#End Region

Public Class Parser

#Region " Declarations "

  Public Shared Event ErrorInResponse(ByVal message As String, ByVal params As Parameters)
  Public Shared Event ErrorParsingErrorPacket(ByVal params As Parameters)
  Public Shared Event ExceptionOccurred(ByVal ex As Exception)
  Public Shared Event EventOccurredForTesting(ByVal message As String)
  Public Shared Event UpdateEventLog(ByVal message As String)

  ''' <summary>
  ''' Unlike the shared events, this is an instance event, so handlers must attach to a specific
  ''' Parser instance.
  ''' </summary>
  Public Event SaveSetting(ByVal address As String, _
    ByVal value() As Byte, _
    ByVal isRealTimeSetting As Boolean)
#End Region

#Region " Public Methods "

  Public Shared Function DecomposePacket(ByVal packet As Parameters) As Boolean
    Dim result As Boolean = True
    Dim rxBuffer() As Byte
    rxBuffer = packet.RxBuffer

    Try
      ' 1. Validate RxBuffer
      If rxBuffer Is Nothing Then
        result = False
        packet.Errors = IConnection.ErrorFlags.ParseNullData
        Exit Try
      End If
      ' Any buffer shorter than the fixed 8-byte header cannot be parsed.
      If rxBuffer.Length < 8 Then
        result = False
        packet.Errors = IConnection.ErrorFlags.CommandHeaderInvalid
        Exit Try
      End If

      ' 2. Decompose Header
      If rxBuffer.Length = 8 Then
        ' Exactly 8 bytes means a header-only response with no payload to decompose.
        result = DecomposeCommandHeader(packet)
        Exit Try
      End If
      result = DecomposeCommandHeader(packet)
      If result = False Then Exit Try

      ' 3. Decompose Key-Value Pairs
      result = DecomposeKeyValuePairs(packet, packet.RxCommandHeader)
    Catch ex As Exception
      ' The exception is reported but not rethrown; the caller only sees False, and packet.Errors
      ' keeps whatever it held before.
      RaiseEvent ExceptionOccurred(ex)
      result = False
    End Try

    Return result
  End Function


  Public Function SaveFromParams(ByVal packet As Parameters, _
                                 Optional ByVal saveAsRealTimeSettings As Boolean = False) As Boolean
    Dim result As Boolean = True
    Dim keyValue As CommandPacket.KeyValuePair
    Try
      If packet.RxKeyValuePairs Is Nothing Then
        result = False
        Exit Try
      End If
      For Each keyValue In packet.RxKeyValuePairs
        ' Raises one event per pair in array order, with the key converted to a string as the
        ' address. An empty array raises nothing and still returns True.
        RaiseEvent SaveSetting(keyValue.Key.ToString(), keyValue.Value, saveAsRealTimeSettings)
      Next
    Catch ex As Exception
      result = False
      RaiseEvent ExceptionOccurred(ex)
    End Try
    Return result
  End Function

  Public Shared Sub HandleErrorPacket(ByVal packet As Parameters)
    ' Payload length is total minus the header, e.g. a 20-byte buffer gives 12 bytes copied from
    ' index 8. This assumes RxBuffer is not Nothing and holds at least 8 bytes.
    Dim errorPacketBuffer(packet.RxBuffer.Length - 8 - 1) As Byte
    Dim errors(-1) As CommandPacket.ErrorValuePair
    Array.Copy(packet.RxBuffer, 8, errorPacketBuffer, 0, errorPacketBuffer.Length)
    If Not CommandPacket.ParseErrorValuePairs(errorPacketBuffer, errors) Then
      packet.Errors = IConnection.ErrorFlags.ParseErrorValuePairs
      ' The log shows the whole raw buffer, header included, not just the payload.
      RaiseEvent UpdateEventLog(String.Format("Error Parsing Error Packet: {0}", ByteArrayToHex(packet.RxBuffer, False)))
    Else
      packet.RxErrorValuePairs = errors
    End If
  End Sub

#End Region

#Region " Private Methods "

  Private Shared Function DecomposeCommandHeader(ByVal packet As Parameters) As Boolean
    Dim rxBuffer() As Byte = packet.RxBuffer
    Dim result As Boolean = True

    Dim headerPacket(7) As Byte
    Dim header As New CommandPacket.CommandHeader

    ' Takes only the first 8 bytes. Both callers have already ensured the buffer is at least that
    ' long.
    Array.Copy(rxBuffer, headerPacket, 8)

    If Not CommandPacket.ParseCommandHeader(headerPacket, header) Then
      result = False
      packet.Errors = IConnection.ErrorFlags.ParseCommandHeader
    Else
      packet.RxCommandHeader = header
    End If

    Return result
  End Function

  Private Shared Function DecomposeKeyValuePairs(ByVal packet As Parameters, _
                                                 ByVal cmdHeader As CommandPacket.CommandHeader) As Boolean
    Dim rxBuffer() As Byte = packet.RxBuffer
    Dim result As Boolean = True
    Dim kvpPacket(rxBuffer.Length - 8 - 1) As Byte
    Dim kvps() As CommandPacket.KeyValuePair
    Dim isAttribute As Boolean

    kvps = New CommandPacket.KeyValuePair() {}

    Array.Copy(rxBuffer, 8, kvpPacket, 0, rxBuffer.Length - 8)

    ' Get Address Type
    isAttribute = False
    ' Pairs are parsed as attribute addresses only when every bit of the KvpOptions mask is set in
    ' the response flag.
    If (cmdHeader.ResponseFlag And CommandPacket.ResponseFlags.KvpOptions) = CommandPacket.ResponseFlags.KvpOptions Then
      isAttribute = True
    End If

    ' On failure RxKeyValuePairs is left unchanged, so it may still hold pairs from an earlier
    ' parse.
    If Not CommandPacket.ParsePacketKVPairs(kvpPacket, kvps, isAttribute) Then
      result = False
      packet.Errors = IConnection.ErrorFlags.ParseKeyValuePairs
    Else
      packet.RxKeyValuePairs = kvps
    End If

    Return result
  End Function


#End Region

End Class
