Imports USBIOCOMInterOp

''' <summary>
''' Drives one device of the vendor USB driver through two UsbIoDeviceInstance objects: one bound
''' to the bulk IN endpoint for reading, one to the bulk OUT endpoint for writing. Discover counts
''' the devices of the driver's interface class; Connect opens one of them.
''' </summary>
Public Class UsbDeviceController

    Private Const SUCCESS As Integer = 0
    Private Const READ_POLL_MS As Integer = 5

    Private _metrics As CommMetrics
    Private _handleReadComplete As Boolean
    Private _handleWriteStatus As Boolean
    Private _resetPipesOnConnect As Boolean
    Private _reader As UsbIoDeviceInstance
    Private _writer As UsbIoDeviceInstance
    Private _isOpen As Boolean
    Private _pending() As Byte = New Byte() {}
    ''' <summary>Set as bytes are written, cleared as bytes come: while set, the device owes an answer.</summary>
    Private _answerOwed As Boolean

    ''' <summary>
    ''' The interface class GUID the driver registers the devices under. The code does not name
    ''' it, so it is a setting; empty asks the driver for its default class.
    ''' </summary>
    Public Shared Property InterfaceGuid() As String = String.Empty

    ''' <summary>Milliseconds a read waits for an answer the device owes before it gives up.</summary>
    Public Property ReadTimeoutMs() As Integer = 5000

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return _isOpen
        End Get
    End Property

    Public Sub Initialize(ByVal metrics As CommMetrics, ByVal handleReadComplete As Boolean, ByVal handleWriteStatus As Boolean, ByVal resetPipesOnConnect As Boolean)
        _metrics = metrics
        _handleReadComplete = handleReadComplete
        _handleWriteStatus = handleWriteStatus
        _resetPipesOnConnect = resetPipesOnConnect
    End Sub

    ''' <summary>
    ''' Counts the devices present. False when the driver could not be asked.
    ''' </summary>
    Public Function Discover(ByRef numDevices As Integer) As Boolean
        Try
            numDevices = New UsbIoDeviceInstance(0).EnumerateDevices(InterfaceGuid)
            Return True
        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
            numDevices = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the product and serial number strings of a device, for listing it.
    ''' </summary>
    Public Function GetDeviceStrings(ByVal index As Integer, ByRef product As String, ByRef serialNumber As String) As Boolean
        Dim probe As New UsbIoDeviceInstance(0)
        Try
            If probe.OpenDevice(index) <> SUCCESS Then Return False
            product = ReadString(probe, UsbIoDeviceInstance.StringDescriptorTypes.Product, UsbIoDeviceInstance.STR_DESC_PRODUCT_SIZE)
            serialNumber = ReadString(probe, UsbIoDeviceInstance.StringDescriptorTypes.SerialNumber, UsbIoDeviceInstance.STR_DESC_SERIAL_NUM_SIZE)
            Return product IsNot Nothing AndAlso serialNumber IsNot Nothing
        Finally
            probe.CloseDevice()
        End Try
    End Function

    ''' <summary>
    ''' Opens device number index: configures it, finds its bulk endpoints and starts the
    ''' driver's read and write transfers.
    ''' </summary>
    Public Function Connect(ByVal index As Integer) As Boolean
        Dim readAddress As Byte
        Dim writeAddress As Byte
        Dim probe As New UsbIoDeviceInstance(0)
        Try
            If probe.OpenDevice(index) <> SUCCESS OrElse probe.AddInterface() <> SUCCESS OrElse probe.SetConfiguration() <> SUCCESS Then
                Return False
            End If
            If Not GetEndpointAddress(probe, UsbIoDeviceInstance.EndPointIndices.Read, readAddress) OrElse
               Not GetEndpointAddress(probe, UsbIoDeviceInstance.EndPointIndices.Write, writeAddress) Then
                Return False
            End If
        Finally
            probe.CloseDevice()
        End Try

        _reader = New UsbIoDeviceInstance(readAddress, _handleReadComplete)
        _writer = New UsbIoDeviceInstance(writeAddress)
        _isOpen = OpenEndpoint(_reader, index) AndAlso OpenEndpoint(_writer, index) AndAlso
                  _reader.StartReading() = SUCCESS AndAlso _writer.StartWriting(, _handleWriteStatus) = SUCCESS
        If Not _isOpen Then Disconnect()
        Return _isOpen
    End Function

    Public Function Disconnect() As Boolean
        Dim success As Boolean = True
        For Each endpoint As UsbIoDeviceInstance In New UsbIoDeviceInstance() {_reader, _writer}
            If endpoint IsNot Nothing Then
                endpoint.AbortPipe()
                success = success And endpoint.Unbind() = SUCCESS
                endpoint.CloseDevice()
            End If
        Next
        _reader = Nothing
        _writer = Nothing
        _isOpen = False
        _pending = New Byte() {}
        Return success
    End Function

    ''' <summary>
    ''' Fills data from offset with size bytes. Returns size, or -1 when the device failed or, owing
    ''' an answer, sent none within ReadTimeoutMs. A device that owes none is idle, not failed: the
    ''' packet layer's receive loop waits here for the next packet, as on a socket. Bytes of a
    ''' transfer beyond size are kept for the next read.
    ''' </summary>
    Public Function ReadUntilSize(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer
        Dim waited As Integer = 0
        While _pending.Length < size
            If Not _isOpen Then Return -1
            Dim buffer(_reader.MaxBulkReadSize - 1) As Byte
            Dim count As Integer = buffer.Length
            If _reader.ReadData(buffer, count) <> SUCCESS Then Return -1
            If count > 0 Then
                Dim joined(_pending.Length + count - 1) As Byte
                Array.Copy(_pending, joined, _pending.Length)
                Array.Copy(buffer, 0, joined, _pending.Length, count)
                _pending = joined
                _answerOwed = False
                waited = 0
            Else
                If _answerOwed AndAlso waited >= ReadTimeoutMs Then Return -1
                Threading.Thread.Sleep(READ_POLL_MS)
                If _answerOwed Then waited += READ_POLL_MS
            End If
        End While
        Array.Copy(_pending, 0, data, offset, size)
        Dim rest(_pending.Length - size - 1) As Byte
        Array.Copy(_pending, size, rest, 0, rest.Length)
        _pending = rest
        If _metrics IsNot Nothing Then _metrics.ConnSizeOfLastLLRead = size
        Return size
    End Function

    ''' <summary>
    ''' Writes size bytes from offset in transfers of at most the endpoint's bulk size. Returns
    ''' the bytes written, or -1 when the device failed.
    ''' </summary>
    Public Function WriteUntilSize(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer
        Dim written As Integer = 0
        While written < size
            If Not _isOpen Then Return -1
            Dim chunk(Math.Min(_writer.MaxBulkWriteSize, size - written) - 1) As Byte
            Array.Copy(data, offset + written, chunk, 0, chunk.Length)
            If _writer.WriteData(chunk, 0) <> SUCCESS Then Return -1
            written += chunk.Length
        End While
        _answerOwed = True
        If _metrics IsNot Nothing Then _metrics.ConnSizeOfLastLLWrite = written
        Return written
    End Function

    Private Function OpenEndpoint(ByVal endpoint As UsbIoDeviceInstance, ByVal index As Integer) As Boolean
        If endpoint.OpenDevice(index) <> SUCCESS OrElse endpoint.Bind() <> SUCCESS Then Return False
        If _resetPipesOnConnect Then endpoint.ResetPipe()
        Return True
    End Function

    ''' <summary>
    ''' bEndpointAddress is byte 2 of an endpoint descriptor.
    ''' </summary>
    Private Shared Function GetEndpointAddress(ByVal probe As UsbIoDeviceInstance, ByVal index As UsbIoDeviceInstance.EndPointIndices, ByRef address As Byte) As Boolean
        Dim descriptor() As Byte = Nothing
        Dim size As Integer = UsbIoDeviceInstance.ENDPOINT_DESC_SIZE
        If probe.GetEndpointDescriptor(descriptor, size, index) <> SUCCESS OrElse size < 3 Then Return False
        address = descriptor(2)
        Return True
    End Function

    ''' <summary>
    ''' A string descriptor is its length, its type, then UTF-16LE text.
    ''' </summary>
    Private Shared Function ReadString(ByVal probe As UsbIoDeviceInstance, ByVal index As UsbIoDeviceInstance.StringDescriptorTypes, ByVal maxSize As Integer) As String
        Dim descriptor() As Byte = Nothing
        Dim size As Integer = maxSize
        If probe.GetStringDescriptor(descriptor, size, index) <> SUCCESS OrElse size < 2 Then Return Nothing
        Return System.Text.Encoding.Unicode.GetString(descriptor, 2, Math.Min(size, descriptor(0)) - 2)
    End Function

End Class
