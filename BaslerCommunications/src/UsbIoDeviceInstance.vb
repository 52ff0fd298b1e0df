' Wraps one USBIO COM device object tied to a single endpoint address, with typed wrappers for
' enumeration, opening, configuration, descriptor reads, binding and bulk transfers. Each wrapper
' presets an Integer error code, passes it by reference into the COM call and returns what it
' holds afterwards, converted implicitly to USBIOCOM_ERR_CODES. StartReading and StartWriting size
' the transfer buffers from the FIFO size and record the largest bulk read or write size. ReadData
' and WriteData keep running counts and the last buffer, and the COM object's completion and
' plug-and-play events are relayed as this class's own events.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports USBIOCOMInterOp
Imports System.Math


Public Class UsbIoDeviceInstance
    Public Event ReadComplete()
    Public Event WriteComplete()
    Public Event WriteStatusAvailable()
    Public Event PnPAddNotification()
    Public Event PnPRemoveNotification()

    ''' <summary>
    ''' Members take the values 0 to 3 in declared order, matching the two-bit transfer type field
    ''' in a USB endpoint descriptor's attributes.
    ''' </summary>
    Public Enum EndpointTransferTypes
        Control
        Isochronous
        Bulk
        Interrupt
    End Enum

    ''' <summary>
    ''' These are also 0 to 3 in order, following the numbering of the endpoint descriptor's
    ''' synchronization field.
    ''' </summary>
    Public Enum EndpointSyncTypes
        NoSync
        Asynchronous
        Adaptive
        Synchronous
    End Enum

    Public Enum EndpointUsageTypes
        Data
        Feedback
        ExplicitFeedbackData
        Reserved
    End Enum

    ''' <summary>
    ''' The Flags attribute lets these single-bit values combine with Or; for example, SelfPowered
    ''' Or RemoteWakeUp gives 96.
    ''' </summary>
    <Flags()> Public Enum ConfigurationAttributes
        Reserved1 = 1 'D0, D1, D2, D3, D4 value
        Reserved2 = 2 'D0, D1, D2, D3, D4 value
        Reserved3 = 4 'D0, D1, D2, D3, D4 value
        Reserved4 = 8 'D0, D1, D2, D3, D4 value
        Reserved5 = 16 'D0, D1, D2, D3, D4 value
        RemoteWakeUp = 32
        SelfPowered = 64
        BusPowered = 128
    End Enum

    Public Enum EndPointIndices
        [Default] = 0
        Read = 1
        Write = 2
    End Enum

    Public Enum StringDescriptorTypes
        AllLanguageIds = 0
        Manufacturer = 1
        Product = 2
        Configuration = 3
        TransferType = 4
        SerialNumber = 5
    End Enum

    ''' <summary>
    ''' These three sizes are the fixed byte lengths the USB standard gives device, configuration
    ''' and endpoint descriptors, and they suit the size argument of the descriptor methods below.
    ''' </summary>
    Public Const DEVICE_DESC_SIZE As Integer = 18
    Public Const CONFIG_DESC_SIZE As Integer = 9
    Public Const ENDPOINT_DESC_SIZE As Integer = 7
    Public Const STR_DESC_MANUFACTURER_SIZE As Integer = 100
    Public Const STR_DESC_PRODUCT_SIZE As Integer = 100
    Public Const STR_DESC_CONFIGURATION_SIZE As Integer = 100
    Public Const STR_DESC_TRANS_TYPE_SIZE As Integer = 100
    Public Const STR_DESC_SERIAL_NUM_SIZE As Integer = 50


    ''' <summary>
    ''' Both speeds use 32 transfer buffers, so the speed check in StartReading and StartWriting
    ''' changes only the FIFO size, not the buffer count.
    ''' </summary>
    Public Const NUM_OF_TRANSFER_BUFFERS_FULL As Integer = 32
    Public Const NUM_OF_TRANSFER_BUFFERS_HIGH As Integer = 32

    Public Const MAX_TRANSFER_ERROR_COUNT As Integer = 5

    ''' <summary>
    ''' This is the bulk FIFO size used when the device is not at high speed; 64 bytes is the
    ''' largest full-speed bulk packet in the USB standard.
    ''' </summary>
    Public Const MAX_FIFO_FULL_SPEED As Integer = 64


#Region "Members"

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses at the end of the class receive this COM
    ''' object's events.
    ''' </summary>
    Private WithEvents _device As USBIOCOMInterOp.USBIOInterface3Class
    Private _endPointAddress As Byte
    Private _buffer() As Byte
    ''' <summary>
    ''' This is set only by the constructor; when it is False, the COM ReadComplete event is dropped
    ''' instead of relayed.
    ''' </summary>
    Private _handleReadComplete As Boolean

    Private _readCount As Long = 0
    Private _writeCount As Long = 0
    Private _bytesRead As Long = 0
    Private _bytesWritten As Long = 0

    ''' <summary>
    ''' Passed to AddInterface as its size argument, and nothing in this class changes it.
    ''' </summary>
    Private _maxTransferSize As Integer = 65535
    ''' <summary>
    ''' Both stay zero until StartReading or StartWriting sets them to FIFO size times buffer count.
    ''' </summary>
    Private _maxBulkReadSize As Integer
    Private _maxBulkWriteSize As Integer

#End Region

#Region "Properties"

    Public ReadOnly Property Device() As USBIOCOMInterOp.USBIOInterface3Class
        Get
            Return _device
        End Get
    End Property

    Public ReadOnly Property EndPointAddress() As Byte
        Get
            Return _endPointAddress
        End Get
    End Property

    Public ReadOnly Property HandleReadComplete() As Boolean
        Get
            Return _handleReadComplete
        End Get
    End Property

    ''' <summary>
    ''' The device is asked only at high speed; otherwise the fixed 64 is returned. Each read of
    ''' this property calls GetHighSpeedOperationStatus again.
    ''' </summary>
    Public ReadOnly Property EndPointFifoSize() As Integer
        Get
            If (GetHighSpeedOperationStatus()) Then
                Return _device.EndpointFifoSize
            Else
                Return MAX_FIFO_FULL_SPEED
            End If
        End Get
    End Property

    Public ReadOnly Property MaxTransferSize() As Integer
        Get
            Return _maxTransferSize
        End Get
    End Property

    Public ReadOnly Property MaxBulkReadSize() As Integer
        Get
            Return _maxBulkReadSize
        End Get
    End Property

    Public ReadOnly Property MaxBulkWriteSize() As Integer
        Get
            Return _maxBulkWriteSize
        End Get
    End Property

    Public ReadOnly Property Buffer() As Byte()
        Get
            Return _buffer
        End Get
    End Property

    Public ReadOnly Property ReadCount() As Long
        Get
            Return _readCount
        End Get
    End Property

    Public ReadOnly Property WriteCount() As Long
        Get
            Return _writeCount
        End Get
    End Property

    Public ReadOnly Property BytesRead() As Long
        Get
            Return _bytesRead
        End Get
    End Property

    Public ReadOnly Property BytesWritten() As Long
        Get
            Return _bytesWritten
        End Get
    End Property

#End Region

#Region "Construtors and Public Methods"

    ' usb class constructor; Connection Method will pass the used endpoint Address
    ' and the boolean to check if the read complete event application needs to be serviced.
    Public Sub New(ByVal endPointAddr As Byte, Optional ByVal handleReadEvent As Boolean = False)

        ' Only creates the COM object and stores the settings; no device is opened here.
        _device = New USBIOInterface3Class()
        _endPointAddress = endPointAddr
        _handleReadComplete = handleReadEvent
        Exit Sub
    End Sub

    Public Function EnumerateDevices(ByVal Guid As String) As Integer
        Dim numOfIfaces As Integer
        _device.EnumerateDevices(Guid, numOfIfaces)
        Return numOfIfaces
    End Function

    Public Function OpenDevice(ByVal index As Integer) As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        ' Each wrapper presets err to this value and returns whatever the COM call leaves in it,
        ' so the preset itself comes back if the call never writes err.
        Dim err As Integer = &HE0001000
        _device.OpenDevice(index, err)
        Return err
    End Function

    Public Sub CloseDevice()
        _device.CloseDevice()
        Exit Sub
    End Sub

    Public Function AddInterface() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.AddInterface(0, _
                             0, _
                             _maxTransferSize, _
                             err)
        Return err
    End Function

    Public Function SetConfiguration() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.SetConfiguration(0, err)
        Return err
    End Function

    Public Function GetConfiguration(ByRef configValue As Byte) As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.GetConfiguration(configValue, err)
        Return err
    End Function

    Public Function GetStatus(ByRef statusValue As Integer, ByVal recepient As USBIOCOMInterOp.USBIOCOM_REQUEST_RECIPIENT, ByVal index As Integer) As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.GetStatus(statusValue, recepient, index, err)
        Return err
    End Function

    Public Function GetHighSpeedOperationStatus() As Boolean
        ' The COM property is an integer, and any nonzero value counts as high speed.
        GetHighSpeedOperationStatus = (_device.IsOperatingAtHighSpeed <> 0)
    End Function

    Public Function GetDeviceDescriptor(ByRef descriptor() As Byte, ByRef size As Integer _
                                        ) As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000
        Dim desc() As Byte
        ' ReDim to size - 1 gives exactly size bytes; for example, 18 gives indices 0 to 17, and a
        ' size of 0 yields an empty array. Because size is ByRef, a length the COM call writes
        ' back reaches the caller, and descriptor is replaced by the new array rather than filled
        ' in place.
        ReDim desc(size - 1)
        _device.GetDeviceDescriptor(desc, size, err)
        descriptor = desc
        Return err

    End Function

    Public Function GetConfigurationDescriptor(ByRef descriptor() As Byte, ByRef size As Integer) As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000
        Dim desc() As Byte
        ' The descriptor index is fixed at 0, so only the first configuration descriptor is
        ' requested.
        Dim index As Byte = 0
        ReDim desc(size - 1)
        _device.GetConfigurationDescriptor(desc, size, index, err)
        descriptor = desc
        Return err

    End Function

    Public Function GetEndpointDescriptor(ByRef descriptor() As Byte, ByRef size As Integer, ByVal index As EndPointIndices, Optional ByVal langID As Integer = 1033) As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000
        Dim desc() As Byte
        Dim recepient As USBIOCOMInterOp.USBIOCOM_REQUEST_RECIPIENT
        Dim descType As USBIOCOMInterOp.USBIOCOM_DESCRIPTOR_TYPE
        ReDim desc(size - 1)
        ' Uses the generic descriptor request with device as recipient and endpoint as type,
        ' passing the EndPointIndices value as the descriptor index. The default langID 1033 is
        ' the Windows code for US English.
        recepient = USBIOCOMInterOp.USBIOCOM_REQUEST_RECIPIENT.USBIOCOM_REQUEST_RECIPIENT_DEVICE
        descType = USBIOCOMInterOp.USBIOCOM_DESCRIPTOR_TYPE.USBIOCOM_DESCRIPTOR_TYPE_ENDPOINT
        _device.GetDescriptor(desc, size, recepient, descType, index, langID, err)
        descriptor = desc
        Return err

    End Function

    Public Function GetStringDescriptor(ByRef descriptor() As Byte, ByRef size As Integer, ByVal index As StringDescriptorTypes, Optional ByVal langID As Integer = 1033) As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000

        ' The enum value becomes the string index, so AllLanguageIds (0) asks for the descriptor
        ' that USB defines at index 0, the list of supported language IDs rather than text.
        Dim descIndex As Byte = CByte(index)
        Dim desc() As Byte
        ReDim desc(size - 1)
        _device.GetStringDescriptor(desc, _
                                    size, _
                                    descIndex, _
                                    langID, _
                                    err)
        descriptor = desc
        Return err

    End Function

    Public Function Bind() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        ' Binds to the endpoint address given to the constructor.
        _device.Bind(_endPointAddress, err)
        Return err
    End Function

    Public Function Unbind() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.Unbind(err)
        Return err
    End Function

    Public Function AbortPipe() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.AbortPipe(err)
        Return err
    End Function

    Public Function StartReading(Optional ByVal maxErrorCount As Integer = MAX_TRANSFER_ERROR_COUNT) _
                                As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000
        Dim transferBufferNumber As Integer
        ' At full speed the FIFO is 64 bytes with 32 buffers, so _maxBulkReadSize becomes 64 * 32
        ' = 2048 bytes.
        Dim transferFifoBufferSize As Integer = EndPointFifoSize
        If (GetHighSpeedOperationStatus()) Then
            transferBufferNumber = NUM_OF_TRANSFER_BUFFERS_HIGH
        Else
            transferBufferNumber = NUM_OF_TRANSFER_BUFFERS_FULL
        End If
        _device.StartReading(transferFifoBufferSize, transferBufferNumber, maxErrorCount, err)
        ' EndPointFifoSize is read again here rather than reusing transferFifoBufferSize, so the
        ' product matches the started buffers only while the speed answer stays the same.
        _maxBulkReadSize = EndPointFifoSize * transferBufferNumber
        Return err
    End Function

    Public Function StartWriting(Optional ByVal maxErrorCount As Integer = MAX_TRANSFER_ERROR_COUNT, _
                                 Optional ByVal handleWriteStatus As Boolean = False) _
                                 As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer = &HE0001000
        Dim transferBufferNumber As Integer
        Dim transferFifoBufferSize As Integer = EndPointFifoSize
        If (GetHighSpeedOperationStatus()) Then
            transferBufferNumber = NUM_OF_TRANSFER_BUFFERS_HIGH
        Else
            transferBufferNumber = NUM_OF_TRANSFER_BUFFERS_FULL
        End If

        Dim checkWriteStatus As Integer
        ' The COM call takes the write-status choice as 1 or 0 rather than as a Boolean.
        If (handleWriteStatus) Then
            checkWriteStatus = 1
        Else
            checkWriteStatus = 0
        End If
        _device.StartWriting(transferFifoBufferSize, transferBufferNumber, maxErrorCount, checkWriteStatus, err)
        _maxBulkWriteSize = EndPointFifoSize * transferBufferNumber
        Return err

    End Function

    Public Function ReadData(ByRef buffer() As Byte, ByRef byteCount As Integer) As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer
        ' The call works on a local copy of the reference, which is then written back to the
        ' caller and kept in _buffer, so Buffer shows the last read or write. _bytesRead adds
        ' whatever byteCount holds after the call.
        Dim buf() As Byte = buffer
        err = &HE0001000
        _device.ReadData(buf, byteCount, err)
        buffer = buf
        _buffer = buffer
        _readCount += 1
        _bytesRead += byteCount
        Return err
    End Function

    Public Function WriteData(ByRef buffer() As Byte, ByVal userID As Integer) As USBIOCOMInterOp.USBIOCOM_ERR_CODES

        Dim err As Integer
        Dim buf() As Byte = buffer
        err = &HE0001000
        _device.WriteData(buf, userID, err)
        buffer = buf
        _buffer = buffer
        _writeCount += 1
        ' The byte tally adds the whole array length after the call, not a count reported by the
        ' device, so buffer must not be Nothing here.
        _bytesWritten += buffer.Length
        Return err

    End Function

    Public Function ResetDevice() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.ResetDevice(err)
        Return err
    End Function

    Public Function ResetPipe() As USBIOCOMInterOp.USBIOCOM_ERR_CODES
        Dim err As Integer = &HE0001000
        _device.ResetPipe(err)
        Return err
    End Function


#End Region

#Region "Event Handlers"

    Private Sub ReadComplete_Handler(ByVal Obj As Object) Handles _device.ReadComplete
        ' Relayed only when the constructor's handleReadEvent was True; the other handlers below
        ' always relay.
        If (_handleReadComplete) Then
            RaiseEvent ReadComplete()
        End If
        Exit Sub
    End Sub

    Private Sub WriteComplete_Handler(ByVal Obj As Object) Handles _device.WriteComplete
        RaiseEvent WriteComplete()
        Exit Sub
    End Sub

    Private Sub WriteStatusAvailable_Handler(ByVal Obj As Object) Handles _device.WriteStatusAvailable
        RaiseEvent WriteStatusAvailable()
        Exit Sub
    End Sub

    Private Sub PnPAddNotification_Handler(ByVal Obj As Object) Handles _device.PnPAddNotification
        RaiseEvent PnPAddNotification()
        Exit Sub
    End Sub

    Private Sub PnPRemoveNotification_Handler(ByVal Obj As Object) Handles _device.PnPRemoveNotification
        RaiseEvent PnPRemoveNotification()
        Exit Sub
    End Sub


#End Region

End Class
