' Writes one packet's bytes to an IConnection, repeating the write until the whole buffer has gone
' out or a write reports an error. It then tells the connection when the packet was the final one
' and adds to the connection's transmit metrics. Initialize must supply the connection before
' SendPacket is called, and SetTxEventState switches a hex trace of each packet on or off.
Imports Basler.Utilities

Public Class Sender
    Protected _raiseTxEvent As Boolean
    Protected _conn As IConnection

    Public Sub New()
        _raiseTxEvent = False
    End Sub

    Public Sub Initialize( ByVal conn As IConnection )
        _conn = conn
    End Sub

    Public Sub SetTxEventState( ByVal state As Boolean )
        If state Then
            _raiseTxEvent = True
        Else
            _raiseTxEvent = False
        End If
    End Sub

    Public Overridable Function SendPacket(ByVal senderObj As CommandPacket.SenderObject) As Integer
        Dim datagram() As Byte = senderObj.Buffer
        Dim bytesWritten, totalBytesWritten, bytesToWrite As Integer

        bytesToWrite = datagram.Length
        bytesWritten = 0
        totalBytesWritten = 0

        'Keep writing to the port until the total number of bytes written equals the total bytes to write.
        'A negative value indicates error
        Do
            ' Each call starts at the offset already written and asks for only the remaining
            ' bytes, and a negative result ends the loop early.
            bytesWritten = _conn.Write(datagram, totalBytesWritten, bytesToWrite - totalBytesWritten)
            If (bytesWritten < 0) Then
                Exit Do
            End If
            totalBytesWritten += bytesWritten
            bytesWritten = 0
        Loop While totalBytesWritten <> bytesToWrite

        If senderObj.IsFinalPacket Then
            _conn.FinalPacketSent()
        End If

        ' The bytes actually written are added even when the loop stopped on an error, and the
        ' packet is counted either way.
        _conn.Metrics.TxBytes += totalBytesWritten
        _conn.Metrics.TxPackets += 1

        If _raiseTxEvent Then
            CommUtils.AddEventForTesting(String.Format("Tx LL: {0}", BinaryUtils.ByteArrayToHex(datagram, False)))
        End If

        ' The result is bytesWritten, which is 0 after a full write because of the reset inside
        ' the loop, or the negative value from a failed write.
        Return bytesWritten

    End Function
End Class
