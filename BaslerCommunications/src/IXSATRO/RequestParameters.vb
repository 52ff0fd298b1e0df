Namespace Global.Basler.IXSATRO.Communications

    ''' <summary>
    ''' One request to the device: the command, the key-value pairs to send (whose Buffer and Value
    ''' Comm.ExecuteRequest fills with the device's answer), and everything the device returned.
    ''' </summary>
    Public Class RequestParameters

        ''' <summary>Used when a constructor gets no waitTimeMs.</summary>
        Public Const DEFAULT_WAIT_TIME_MS As Integer = 10000

        Public Property Description() As String
        Public Property WaitTimeMs() As Integer
        Public Property Command() As CommandPacket.Commands
        Public Property KVPairs() As SendDataEventArgs.DeviceData()
        Public Property ResponseHadError() As Boolean
        Public Property WaitUntilFinalPacket() As Boolean
        Public Property ShowTxEvent() As Boolean
        Public Property HasKvpOptions() As Boolean
        ''' <summary>The bytes of every packet received for this request, one item per byte.</summary>
        Public Property RxBuffers() As New ArrayList
        ''' <summary>Every pair the device returned, in the order received.</summary>
        Public Property RxKeyValuePairs() As New List(Of Global.Basler.Communications.CommandPacket.KeyValuePair)

        Public Sub New(ByVal description As String, ByVal data As SendDataEventArgs.DeviceData,
                       Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS,
                       Optional ByVal showTxEvent As Boolean = True,
                       Optional ByVal waitUntilFinalPacket As Boolean = True,
                       Optional ByVal hasKvpOptions As Boolean = False)
            Me.New(description, New SendDataEventArgs.DeviceData() {data}, waitTimeMs, showTxEvent, waitUntilFinalPacket, hasKvpOptions)
        End Sub

        Public Sub New(ByVal description As String, ByVal data As SendDataEventArgs.DeviceData(),
                       Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS,
                       Optional ByVal showTxEvent As Boolean = True,
                       Optional ByVal waitUntilFinalPacket As Boolean = True,
                       Optional ByVal hasKvpOptions As Boolean = False)
            Me.Description = description
            Me.KVPairs = data
            Me.WaitTimeMs = waitTimeMs
            Me.ShowTxEvent = showTxEvent
            Me.WaitUntilFinalPacket = waitUntilFinalPacket
            Me.HasKvpOptions = hasKvpOptions
        End Sub

        ''' <summary>
        ''' Builds the pairs from parallel lists of keys, values and DeviceDataType values, which
        ''' must have the same count.
        ''' </summary>
        Public Sub New(ByVal description As String, ByVal keys As ArrayList, ByVal values As ArrayList, ByVal dataTypes As ArrayList,
                       Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS,
                       Optional ByVal showTxEvent As Boolean = True,
                       Optional ByVal waitUntilFinalPacket As Boolean = True,
                       Optional ByVal hasKvpOptions As Boolean = False)
            Me.New(description, New SendDataEventArgs.DeviceData() {}, waitTimeMs, showTxEvent, waitUntilFinalPacket, hasKvpOptions)
            If keys.Count <> values.Count OrElse keys.Count <> dataTypes.Count Then
                Throw New ArgumentException("keys, values and dataTypes differ in count")
            End If
            Dim pairs(keys.Count - 1) As SendDataEventArgs.DeviceData
            For i As Integer = 0 To keys.Count - 1
                pairs(i) = New SendDataEventArgs.DeviceData(values(i).ToString(), keys(i).ToString(), CType(dataTypes(i), Global.Basler.Utilities.DeviceDataType))
            Next
            KVPairs = pairs
        End Sub

        Public Function GetKVP(Optional ByVal index As Integer = 0) As SendDataEventArgs.DeviceData
            If KVPairs Is Nothing OrElse index < 0 OrElse index > KVPairs.Length - 1 Then
                Throw New ArgumentOutOfRangeException(NameOf(index), "KVP Index Out Of Range")
            End If
            Return KVPairs(index)
        End Function

    End Class

End Namespace
