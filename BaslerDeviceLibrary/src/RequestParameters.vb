Imports Basler
Imports Basler.Communications

#Region " Request Parameters Class "
''' <summary>
''' Contains the parameters for making a request
''' with the device.
''' </summary>
''' <remarks></remarks>
Public Class RequestParameters

#Region " Member Variables "
    ''' <summary>
    ''' Used when a constructor gets no waitTimeMs. The packet console passes 5000 instead.
    ''' </summary>
    Private Const DEFAULT_WAIT_TIME_MS As Integer = 10000
    Private _description As String
    Private _waitTimeMs As Integer
    Private _kVPairs() As SendDataEventArgs.DeviceData  'An NLPair is a Name-Value Pair used to communicate with a device.
    Private _rxBuffers As New ArrayList                 'A buffer mimicking the receive buffer at the port level.  It is used to store all the unprocessed data that comes in and complete the response.
    Private _responseHadError As Boolean
    Private _waitUntilFinalPacket As Boolean
    Private _showTxEvent As Boolean
    Private _hasKvpOptions As Boolean = False
#End Region

#Region " Properties "
    ''' <summary>
    ''' Gets or sets the description of the request.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)
            _description = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the wait time (in milliseconds) the thread will make all the requests until before aborting.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WaitTimeMs() As Integer
        Get
            Return _waitTimeMs
        End Get
        Set(ByVal Value As Integer)
            _waitTimeMs = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the response to the request had an error.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ResponseHadError() As Boolean
        Get
            Return _responseHadError
        End Get
        Set(ByVal Value As Boolean)
            _responseHadError = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the requesting thread should wait until the final packet or just send the request and return.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WaitUntilFinalPacket() As Boolean
        Get
            Return _waitUntilFinalPacket
        End Get
        Set(ByVal Value As Boolean)
            _waitUntilFinalPacket = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether to add the transmit event to the events list.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowTxEvent() As Boolean
        Get
            Return _showTxEvent
        End Get
        Set(ByVal Value As Boolean)
            _showTxEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the key-value pairs that will be used in the request along with the dataTypes used.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property KVPairs() As SendDataEventArgs.DeviceData()
        Get
            Return _kVPairs
        End Get
        Set(ByVal Value As SendDataEventArgs.DeviceData())
            _kVPairs = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the receive buffers.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RxBuffers() As ArrayList
        Get
            Return _rxBuffers
        End Get
        Set(ByVal Value As ArrayList)
            _rxBuffers = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether this request currently has key-value pair options specified; false by default.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HasKvpOptions() As Boolean
        Get
            Return _hasKvpOptions
        End Get
        Set(ByVal Value As Boolean)
            _hasKvpOptions = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Returns the current KVP at the given index; the first KVP in the Kvp array is returned by default.
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetKVP(Optional ByVal index As Integer = 0) As SendDataEventArgs.DeviceData
        ' The valid range is 0 to Length - 1. Or evaluates both sides, so a Nothing KVPairs
        ' throws NullReferenceException here instead of the range message.
        If index < 0 Or index > KVPairs.Length - 1 Then
            ' This is a plain Exception with a localized message, not
            ' ArgumentOutOfRangeException, so callers must catch Exception.
            Throw New Exception(ml_string(116, "KVP Index Out Of Range"))
        End If

        Return KVPairs(index)
    End Function
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Class constructor capable of setting parameters for request.
    ''' </summary>
    ''' <param name="description">The description as an overall String.</param>
    ''' <param name="data">The main device data object.</param>
    ''' <param name="waitTimeMs">How long the request should wait until timing out.</param>
    ''' <param name="showTxEvent">Whether to log the request in the event log; true by default.</param>
    ''' <param name="waitUntilFinalPacket">Whether to wait until all the response packets arrive; true by default.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal description As String, ByVal data As SendDataEventArgs.DeviceData, _
                   Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS, _
                   Optional ByVal showTxEvent As Boolean = True, _
                   Optional ByVal waitUntilFinalPacket As Boolean = True, _
                   Optional ByVal hasKvpOptions As Boolean = False)

        _description = description
        _waitTimeMs = waitTimeMs
        ' A single item is wrapped in a one-element array, so KVPairs is never Nothing from
        ' this constructor. A Nothing data gives an array holding Nothing.
        _kVPairs = {data}
        _showTxEvent = showTxEvent
        _waitUntilFinalPacket = waitUntilFinalPacket
        _hasKvpOptions = hasKvpOptions
    End Sub

    ''' <summary>
    ''' Class constructor capable of setting parameters for request.
    ''' </summary>
    ''' <param name="description">The description as an overall String.</param>
    ''' <param name="data">The device data object array.</param>
    ''' <param name="waitTimeMs">How long the request should wait until timing out.</param>
    ''' <param name="showTxEvent">Whether to log the request in the event log; true by default.</param>
    ''' <param name="waitUntilFinalPacket">Whether to wait until all the response packets arrive; true by default.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal description As String, ByVal data As SendDataEventArgs.DeviceData(), _
                   Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS, _
                   Optional ByVal showTxEvent As Boolean = True, _
                   Optional ByVal waitUntilFinalPacket As Boolean = True, _
                   Optional ByVal hasKvpOptions As Boolean = False)

        _description = description
        _waitTimeMs = waitTimeMs
        ' The caller's array is stored as is, so later changes to it show through KVPairs.
        _kVPairs = data
        _showTxEvent = showTxEvent
        _waitUntilFinalPacket = waitUntilFinalPacket
        _hasKvpOptions = hasKvpOptions
    End Sub

    ''' <summary>
    ''' Class constructor capable of setting parameters for request.
    ''' </summary>
    ''' <param name="description">The description as an overall String.</param>
    ''' <param name="keys">The list of object keys to request.</param>
    ''' <param name="values">The list of values of the keys.</param>
    ''' <param name="dataTypes">The dataTypes of each of the key-value pairs.</param>
    ''' <param name="waitTimeMs">How long the request should wait until timing out.</param>
    ''' <param name="showTxEvent">Whether to log the request in the event log; true by default.</param>
    ''' <param name="waitUntilFinalPacket">Whether to wait until all the response packets arrive; true by default.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal description As String, ByVal keys As ArrayList, ByVal values As ArrayList, ByVal dataTypes As ArrayList, _
                   Optional ByVal waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS, _
                   Optional ByVal showTxEvent As Boolean = True, _
                   Optional ByVal waitUntilFinalPacket As Boolean = True, _
                   Optional ByVal hasKvpOptions As Boolean = False)

        ' All three lists must have the same count. If they differ, no field is set: KVPairs
        ' and Description stay Nothing, WaitTimeMs is 0 rather than the default, and every
        ' flag is False.
        If keys.Count = values.Count And keys.Count = dataTypes.Count Then
            ' An upper bound of Count - 1 gives Count elements, so empty lists give a
            ' zero-length array.
            ReDim _kVPairs(keys.Count - 1)
            For iIndex As Integer = 0 To keys.Count - 1
                ' Keys and values are converted with ToString, so a Nothing entry throws
                ' NullReferenceException.
                Dim nlPair As New SendDataEventArgs.DeviceData(values(iIndex).ToString, keys(iIndex).ToString, dataTypes(iIndex))
                _kVPairs(iIndex) = nlPair

                nlPair = Nothing
            Next

            _description = description
            _waitTimeMs = waitTimeMs
            _showTxEvent = showTxEvent
            _waitUntilFinalPacket = waitUntilFinalPacket
            _hasKvpOptions = hasKvpOptions
        End If
    End Sub
#End Region

End Class
#End Region
