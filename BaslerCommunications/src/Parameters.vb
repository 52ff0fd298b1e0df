''' <summary>
''' One packet on its way through the protocol layer: the header, pairs and raw bytes that were
''' sent, those that came back, and the step that failed (Errors). A class, so that the shared
''' CommandPacket and Parser methods fill in the caller's object.
''' </summary>
Public Class Parameters

    Public Property TxCommandHeader() As CommandPacket.CommandHeader
    Public Property TxKeyValuePairs() As CommandPacket.KeyValuePair()
    Public Property TxBuffer() As Byte()

    Public Property RxCommandHeader() As CommandPacket.CommandHeader
    Public Property RxKeyValuePairs() As CommandPacket.KeyValuePair()
    Public Property RxBuffer() As Byte()
    Public Property RxErrorValuePairs() As CommandPacket.ErrorValuePair()

    Public Property Errors() As IConnection.ErrorFlags = IConnection.ErrorFlags.None

End Class
