Option Explicit On

Imports System.IO.Ports

''' <summary>Serial communication port interface.</summary>
''' <remarks>Provides serial communication.  
''' This is a legacy method and is included only for historical reasons.</remarks>
Public Interface ISerialComPort

    ''' <summary>Gets value indicating whether this is a modem or no.</summary>
    ReadOnly Property IsModem() As Boolean

    ''' <summary>Gets the number of bytes waiting to be read.</summary>
    ''' <returns>Number of bytes waiting to be read.</returns>
    ReadOnly Property NumOfBytesAvailable() As Integer

    ''' <summary>Gets the associated modem object.</summary>
    ReadOnly Property Modem() As Modem

    ''' <summary>Gets whether hardware flow control should be used.</summary>
    Property IsHardwareFlowControl() As Boolean

    ''' <summary>Gets or sets the name of the serial port to use.</summary>
    ''' <value>The new name of the serial port to be used, it is recommended that 
    ''' the form 'COM*' be used where the * is the comport number.</value>
    ''' <returns>The name of the serial port to be used.</returns>
    ''' <remarks>When <see cref="IProtocolFraming.RequestReset">serial reset</see> 
    ''' has been request on this port, the current active serial 
    ''' port will be closed and the new port opened (no change if port name is same).</remarks>
    Property PortName() As String

    ''' <summary>Gets or sets the baud rate to be used for communications.</summary>
    ''' <value>Sets the new baud rate to be used on this serial port.</value>
    ''' <returns>The UART communication baud rate.</returns>
    ''' <exception cref="ArgumentException">If the value assigned is timeout value is ≤ 0, an 
    ''' <c>ArgumentException</c> is thrown.</exception>
    ''' <remarks>Setting a new baud rate value using this property requires a rest request to 
    ''' happen over the serial port so that the underlying serial port (controlling the actual 
    ''' UART) can be reinitialized.  It will happen automatically and transparently without 
    ''' the need for Client intervnetion; and all settings are preserved so no properties need
    ''' be reinitialized upon reset.</remarks>
    Property Baud() As Integer

    ''' <summary>Gets or sets the number of ms to wait for a return.</summary>
    ''' <value>The new UART (serial port) timeout.</value>
    ''' <returns>The amount of time to wait to read a message (prior to timeout).</returns>
    ''' <exception cref="ArgumentException">If the value assigned is timeout value is ≤ 0, an 
    ''' <c>ArgumentException</c> is thrown.</exception>
    ''' <remarks>Setting a new read time out value will take immediate effect on the next read request.</remarks>
    Property ReadTimeOutMs() As Integer

    ''' <summary>Gets or sets the time to wait between retries to write to the com port.</summary>
    ''' <exception cref="ArgumentException">If the value assigned is 0, an <c>ArgumentException</c> is thrown.</exception>
    Property WaitTimeMs() As Integer

    ''' <summary>Gets or sets the message terminator.</summary>
    Property EndOfMessage() As String

    '*********************************************************************************************************************************************************************************
    ''' <summary>Return or set the default value of ReadTimeOutMs/read timeout value used on new ports
    ''' opened.</summary>
    Property IsDefaultReadTimeOutMs() As Boolean

    '*************************************************************************************************************************************************************************************************************************
    ''' <summary>Read buffer is a queue of Byte() whose lengths are NOT know.</summary>
    ReadOnly Property ReadBuffer() As ArrayList

    ''' <summary>Write buffer is a list of Byte() whose length are NOT know.</summary>
    ReadOnly Property WriteBuffer() As ArrayList

    ''' <summary>Purges ALL buffers in both directions.</summary>
    Sub Flush()

End Interface
