' Carries an ordered list of key/value items to be sent to a device, plus fields such as Success,
' ErrorMessage, Cancelled, ReadTimeOutMs and Transaction that report or steer the send. Each item
' is a nested DeviceData holding either a string value or a byte buffer, marked by
' DataIsByteArray, together with optional KVP option fields such as a size-of-data option. Items
' enter through the array constructor or AddDeviceData, which can cut a large buffer into several
' items that share one key. They are read back in insertion order through an enumerator, an array
' or the string renderings used for logging.
Imports System.Text
Imports Basler.Utilities

''' <summary>
''' Provides data to be sent to the device
''' </summary>
Public Class SendDataEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' One key/value item. The constructor used fixes DataIsByteArray, and the Value and Buffer
    ''' setters never change that flag, so readers should check it before choosing which member to
    ''' use.
    ''' </summary>
    Public Class DeviceData

        Private _dataToSend As String
        Private _buffer() As Byte
        Private _key As String
        Private _type As DeviceDataType
        Private _dataIsByteArray As Boolean = False
        Private _options As CommandPacket.KvpOptions

        Public ReadOnly Property DataIsByteArray() As Boolean
            Get
                Return _dataIsByteArray
            End Get
        End Property

        Public Sub New(ByVal data As String, ByVal key As String, ByVal type As DeviceDataType)
            _dataToSend = data
            _key = key
            _type = type
            _dataIsByteArray = False
            ' Both constructors start each item with no option flags set.
            _options.Flags = CommandPacket.KvpOptionFlags.None
        End Sub

        Public Sub New(ByVal buffer() As Byte, ByVal key As String, ByVal type As DeviceDataType)
            _buffer = buffer
            _key = key
            _type = type
            _dataIsByteArray = True
            _options.Flags = CommandPacket.KvpOptionFlags.None
        End Sub

        Public Property Value() As String
            Get
                Return _dataToSend
            End Get
            Set(ByVal value As String)
                _dataToSend = value
            End Set
        End Property

        Public Property Buffer() As Byte()
            Get
                Return _buffer
            End Get
            Set(ByVal value As Byte())
                _buffer = value
            End Set
        End Property

        Public Property Key() As String
            Get
                Return _key
            End Get
            Set(ByVal value As String)
                _key = value
            End Set
        End Property

        Public Property Type() As DeviceDataType
            Get
                Return _type
            End Get
            Set(ByVal value As DeviceDataType)
                _type = value
            End Set
        End Property

        Public Property Options() As CommandPacket.KvpOptions
            Get
                Return _options
            End Get
            Set(ByVal value As CommandPacket.KvpOptions)
                _options = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Only the string value is shown, so key "A" with value "5" gives "(A=5)", while a
            ' byte-array item shows an empty value part, since String.Format turns Nothing into an
            ' empty string.
            Return (String.Format("({0}={1})", _key, _dataToSend))
        End Function

        ''' <summary>
        ''' Sets the SizeOfData option flag for this kvp.
        ''' </summary>
        ''' <param name="clearOtherOptions">If other option flags have been previously set then
        ''' clearOtherOptions allows one to clear those options prior to setting the current flag.
        ''' If clearOtherOptions is set to false then the current flag will be added to options already set.
        ''' </param>
        Public Sub SetSizeOfDataOptionFlag(Optional ByVal clearOtherOptions As Boolean = True)
            ' True replaces every existing flag with SizeOfData, while False ORs SizeOfData into
            ' the flags already set.
            If clearOtherOptions Then
                _options.Flags = CommandPacket.KvpOptionFlags.SizeOfData
            Else
                _options.Flags = _options.Flags Or CommandPacket.KvpOptionFlags.SizeOfData
            End If
        End Sub

        Public Sub CreateSizeOfDataOption(ByVal sizeOfData As Integer, Optional ByVal clearOtherOptions As Boolean = True)
            SetSizeOfDataOptionFlag(clearOtherOptions)
            ' The option value is sizeOfData turned into bytes by BinaryUtils, and Length is 4
            ' plus that byte count, for example 8 when the conversion yields four bytes.
            _options.Value = BinaryUtils.Int32ToByteArray(sizeOfData, True)
            _options.Length = Convert.ToUInt16(4 + _options.Value.Length)
        End Sub

        Public Sub CreateSizeOfDataOption(Optional ByVal clearOtherOptions As Boolean = True)
            SetSizeOfDataOptionFlag(clearOtherOptions)
            ' When no size is given, the value is BinaryUtils' null buffer and Length is just 4.
            _options.Value = BinaryUtils.GetNullBuffer()
            _options.Length = Convert.ToUInt16(4)
        End Sub

    End Class

    ''' <summary>
    ''' Holds DeviceData objects in insertion order, and every reader below casts each element back
    ''' to DeviceData.
    ''' </summary>
    Private _dataToSend As ArrayList = New ArrayList
    Private _errorMessage As String
    Private _success As Boolean

    Public Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
        Set(ByVal Value As String)
            _errorMessage = Value
        End Set
    End Property

    Public Property Success() As Boolean
        Get
            Return _success
        End Get
        Set(ByVal Value As Boolean)
            _success = Value
        End Set
    End Property

    Private _readTimeOutMs As Integer = 0
    Public Property ReadTimeOutMs() As Integer
        Get
            Return _readTimeOutMs
        End Get
        Set(ByVal Value As Integer)
            _readTimeOutMs = Value
        End Set
    End Property

    Private _trans As Transaction
    Public Property Transaction() As Transaction
        Get
            Return _trans
        End Get
        Set(ByVal Value As Transaction)
            _trans = Value
        End Set
    End Property

    Private _cancelled As Boolean = False
    Public Property Cancelled() As Boolean
        Get
            Return _cancelled
        End Get
        Set(ByVal Value As Boolean)
            _cancelled = Value
        End Set
    End Property

    Public Sub New()
        _errorMessage = String.Empty
        _success = False
    End Sub

    Public Sub New(ByVal data() As DeviceData)
        _errorMessage = String.Empty
        _success = False
        ' Only the references are added, so later changes to these DeviceData objects show up in
        ' this list, and passing Nothing for data throws.
        For ii As Integer = 0 To data.Length - 1
            _dataToSend.Add(data(ii))
        Next
    End Sub

    Public Sub AddDeviceData(ByVal data As String, ByVal key As String, ByVal type As DeviceDataType)
        Dim newData As New DeviceData(data, key, type)
        _dataToSend.Add(newData)
    End Sub

    Public Sub AddDeviceData(ByVal buffer() As Byte, ByVal key As String, ByVal type As DeviceDataType, Optional ByVal splitBuffer As Boolean = False, Optional ByVal maxPacketSize As Integer = 0)
        Dim newData As DeviceData = Nothing
        Dim maxDataSize As Integer

        ' A buffer is split only when splitBuffer is True and maxPacketSize is positive, and
        ' otherwise it becomes one item as a whole.
        If splitBuffer AndAlso maxPacketSize > 0 Then
            Dim totalBytesProcessed As Integer = 0

            ' Each piece holds at most maxPacketSize minus 14 bytes, so a 250-byte buffer with
            ' maxPacketSize 114 gives pieces of 100, 100 and 50 bytes, all with the same key and
            ' type.
            maxDataSize = maxPacketSize - 14

            ' The body runs before the test, so an empty buffer still adds one zero-length item.
            Do
                Dim remainingBytes As Integer = buffer.Length - totalBytesProcessed
                Dim splitSize As Integer = remainingBytes
                If splitSize > maxDataSize Then
                    splitSize = maxDataSize
                End If
                ' Declaring the upper bound as splitSize - 1 gives exactly splitSize bytes, and a
                ' fresh array each pass means no two pieces share storage.
                Dim bytesSplit(splitSize - 1) As Byte
                Array.Copy(buffer, totalBytesProcessed, bytesSplit, 0, splitSize)

                newData = New DeviceData(bytesSplit, key, type)
                _dataToSend.Add(newData)

                totalBytesProcessed += splitSize
            Loop While totalBytesProcessed < buffer.Length

        Else
            newData = New DeviceData(buffer, key, type)
            _dataToSend.Add(newData)
        End If
    End Sub

    Public Sub RemoveAllDeviceData()
        _dataToSend.Clear()
    End Sub

    ''' <summary>
    ''' Only the string values are blanked, while the items, keys, buffers and options stay in the
    ''' list.
    ''' </summary>
    Public Sub ClearAllValues()
        Dim deviceData As SendDataEventArgs.DeviceData
        Dim iter As IEnumerator = _dataToSend.GetEnumerator()
        While iter.MoveNext()
            deviceData = CType(iter.Current, SendDataEventArgs.DeviceData)
            deviceData.Value = ""
        End While
    End Sub

    Public Function GetDeviceDataEnumerator() As IEnumerator
        Return _dataToSend.GetEnumerator()
    End Function

    Public Function AllKeysValuesToString(Optional ByVal separateByLine As Boolean = False) As String
        Dim s As New StringBuilder()
        Dim deviceData As SendDataEventArgs.DeviceData
        Dim iter As IEnumerator = _dataToSend.GetEnumerator()
        While iter.MoveNext()
            deviceData = CType(iter.Current, SendDataEventArgs.DeviceData)
            ' With separateByLine set, a CRLF follows every item, including the last one.
            If separateByLine Then
                s.Append(deviceData.ToString())
                s.Append(vbCrLf)
            Else
                s.Append(deviceData.ToString())
            End If
        End While
        Return s.ToString()
    End Function

    ''' <summary>
    ''' Produces only the string values in parentheses, so values "5" and "7" give "(5)(7)", and
    ''' byte-array items show as "()".
    ''' </summary>
    Public Function AllValuesToString() As String
        Dim s As New StringBuilder()
        Dim deviceData As SendDataEventArgs.DeviceData
        Dim iter As IEnumerator = _dataToSend.GetEnumerator()
        While iter.MoveNext()
            deviceData = CType(iter.Current, SendDataEventArgs.DeviceData)
            s.Append("(")
            s.Append(deviceData.Value)
            s.Append(")")
        End While
        Return s.ToString()
    End Function

    Public Function ToDeviceDataArray() As SendDataEventArgs.DeviceData()
        Dim deviceData As SendDataEventArgs.DeviceData
        Dim iter As IEnumerator = _dataToSend.GetEnumerator()
        ' The upper bound Count - 1 sizes the array to the list, so an empty list gives a
        ' zero-length array.
        Dim data(_dataToSend.Count - 1) As SendDataEventArgs.DeviceData

        Dim ii As Integer = 0
        While iter.MoveNext()
            deviceData = CType(iter.Current, SendDataEventArgs.DeviceData)
            data(ii) = deviceData
            ii += 1
        End While

        Return data
    End Function

    Public Function Count() As Integer
        Return _dataToSend.Count
    End Function
End Class
