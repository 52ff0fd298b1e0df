Option Explicit On

Imports System.IO.Ports

''' <summary>Interface of class that provides a level of transactional integrity that is 
''' independent of the underlying communication protocol - it handles the serial framing of messages
''' sent via serial, USB, camera link or other media.</summary>
''' <remarks>This interface wraps the serial framing functionality provided by the internal
''' transport subsystem.  The httprot class is typical of the client code that calls the 
''' framing class when building complex messages into single transactional Request-Response
''' events.
''' <para>This interface declares the events that can be subscribed to.  Note that event
''' handlers are shared on both an instance basis and ALSO across the ports that are 
''' opened/closed in a shared manner.</para></remarks>
Public Interface IProtocolFraming

    ''' <summary>Sends the data that is passed in as an NON-DATA Frame.</summary>
    ''' <param name="data">The data that needs to be sent as an UNNUMBERED frame.</param>
    ''' <param name="dataOffset">The offset in the data buffer to start sending from.</param>
    ''' <param name="dataSize">The amount of the buffer to be sent out.</param>
    ''' <remarks>This level handles just Event-based types and therefore does not supply the 
    ''' Control fields to the receiver.<para>The control fields are supplied by the higher levels
    ''' of protocol (i.e. used for Data frames and Ack frames).</para></remarks>
    Function WriteFrame(ByVal data() As Byte, ByVal dataOffset As Integer, ByVal dataSize As Integer, Optional ByVal waitUntilAckReceived As Boolean = True) As Integer

    '*******************************************************************************************************************************
    ''' <summary>Gets a single Frame from the serial port.</summary>
    ''' <param name="data">The data that needs to be sent as an UNNUMBERED frame.</param>
    ''' <param name="dataOffset">The offset in the data buffer to start sending from.</param>
    ''' <param name="dataSize">The amount of the buffer to be sent out.</param>
    Function ReadFrame(ByRef data() As Byte, ByVal dataOffset As Integer, ByVal dataSize As Integer) As Integer

    ''' <summary>Read the specified data until full or cancelled.</summary>
    ''' <param name="waitUntilReady">Whether this method call will wait (block) until data is 
    ''' sent or until time out (<c>True</c>), or will not wade (<c>False</c>).</param>
    ''' <remarks>Sometimes, the processing gets complicated.  For example when processing a Long Message, the frame
    ''' received may have FEW or MANY bytes in it than what we need for a specific Register or Object
    ''' we are interested in.  This procedure allow the user specify EXACTLY how many bytes to read 
    ''' before the read is done.  In the example on a Long Message, we usually specify the size of the
    ''' Long Message Header as the number of bytes to read initially.  Next, we process the header and 
    ''' decide how many bytes to go back for the next ACTUAL Data.</remarks>
    Function ReadUntilSize(ByRef buffer() As Byte, ByVal offset As Integer, ByVal size As Integer, Optional ByVal waitUntilReady As Boolean = True) As Integer

    ''' <summary>Request a level-1 and level-2 reset of the comport by clearing buffers and streams.</summary>
    ''' <returns>Returns <c>True</c> if the reset was done successfully, or <c>False</c> if the reset 
    ''' procedure timed out.<para>A reset timeout should NOT normally say True.</para></returns>
    ''' <remarks>A successful reset will cause the virtual connection to the framing layer to be 
    ''' synchronized with the actual comm layer.<para>Level 1 resets will just clear buffers and 
    ''' streams and reset any computed values, but will leave the configuration as is.</para>
    ''' <para>Level 2 resets also reinitialize all properties and other settings in a startup 
    ''' state - same as new object instantiated.</para>
    ''' <para>ALL resets are done on the Sender side no the Receiver side.</para>
    ''' <para>This method also raises the <see cref="IProtocolFramingEvents.ResetFrameSent" /> event 
    ''' if all went well, otherwise raises the <see cref="IProtocolFramingEvents.ControlFrameTimedOut" /> 
    ''' event.</para></remarks>
    Function RequestReset(Optional ByVal waitForSender As Boolean = True) As Boolean

    '****************************************************************************************************************************
    ''' <summary>Request that a new conection be done.</summary>
    ''' <remarks>The purpose of a new connection is to purge all counters, buffers and caches.  We 
    ''' basically SYNCHRONIZE what is in the Sender's cache (values in local variables) with what is
    ''' in the receiver.</remarks>
    Sub StartNewConnection()

    ''' <summary>If the communication is blocked due to sender overrun, this command will unblock communication.</summary>
    ''' <remarks>This method should be called very early on initialization of any serial port.  This method will Unblock 
    ''' the receiving as well as the sending.</remarks>
    Sub UnblockSender()
    ''' <summary>
    ''' UnblockReceiver has no return value, unlike RequestReset, so a caller learns nothing
    ''' here about whether the receiver was actually released. If a caller needs to know, it has
    ''' to ask the implementing class directly. It takes no side or port argument, so one call
    ''' applies to the whole implementing instance rather than to one frame or transaction.
    ''' </summary>
    Sub UnblockReceiver()

    ''' <summary>
    ''' BlockReceiver and BlockSender take no timeout and return nothing, so nothing in this
    ''' contract ever lifts a block on its own. Whoever calls BlockReceiver owns the matching
    ''' UnblockReceiver call. Whoever calls BlockSender owns the matching UnblockSender call.
    ''' Leaving either unpaired leaves that direction blocked until some other code calls the
    ''' unblock member.
    ''' </summary>
    Sub BlockReceiver()
    ''' <summary>
    ''' BlockSender is declared separately from BlockReceiver, so either direction can be
    ''' blocked alone. Blocking both needs two calls.
    ''' </summary>
    Sub BlockSender()

    ''' <summary>A FINAL Request is being sent from here.</summary>
    Sub FinalRequestSent()

    ''' <summary>Get or set a value indicating whether a High-Level RESET has been request.</summary>
    ''' <value><c>True</c> requests high level reset, <c>False</c> don't.</value>
    ''' <returns><c>True</c> if the high-level reset is requested, <c>False</c> otherwise.</returns>
    ''' <remarks>This is an internal value so there is little reason to change it except in very
    ''' specific cases, which at this point do not exist.</remarks>
    Property HighLevelResetRequested() As Boolean

End Interface

''' <summary>
''' These events sit in their own interface instead of in IProtocolFraming. A class can
''' therefore implement the framing members without declaring any of these events. Code that
''' holds only an IProtocolFraming reference cannot use AddHandler on them until it checks for
''' and casts to IProtocolFramingEvents. Every event passes a Byte() and a DateTime. In Visual
''' Basic, RaiseEvent calls each handler synchronously on the raising thread, in turn. A slow
''' handler therefore delays the framing code that raised the event, and an exception thrown by
''' a handler goes back into that code.
''' </summary>
Public Interface IProtocolFramingEvents
    '****************************************************************************************************************************
    ''' <summary>Occurs when a Data Frame has been received.</summary>
    ''' <param name="frame">The payload that was received (Excludes SOF, control, 
    ''' frame check sequence or EOF.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was received.</param>
    ''' <remarks>The payload includes the Long Message header plus the first part of the payload.
    ''' This does not include array - when an array is sent, it is not completely sent in the same
    ''' data frame.<para>This event is raised on the sender side.</para></remarks>
    Event DataFrameReceived(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Occurs when an Ack Frame has been received.</summary>
    ''' <param name="frame">Array of bytes excluding SOF, control, frame checksum or EOF.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was received.</param>
    ''' <remarks>For some frames, the ACK frame may contain payload as well and it is important
    ''' to handle BOTH the control and the payload.<para>This event is raised on the sender side.</para></remarks>
    Event AckFrameReceived(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Occurs when the Data Frame has been sent.</summary>
    ''' <param name="frame">The payload that was sent in the Data Frame.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was sent.</param>
    ''' <remarks>This does not denote that the Ack has been received.  It simply states that we have
    ''' gathered the payload and we have physically sent it out via the underlying media.<para>This
    ''' event is raised on the Sender side.</para></remarks>
    Event DataFrameSent(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Occurs when an Ack has been sent.</summary>
    ''' <param name="frame">The payload that was sent in the ACK frame.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was sent.</param>
    ''' <remarks>This does not guarantee or indicate that the Ack has been propagated properly to the
    ''' underlying media.<para>This event is raised on the Receiver side.</para></remarks>
    Event AckFrameSent(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Occurs when an Non-Ack Control Frame has been sent.</summary>
    ''' <param name="frame">The payload that was sent in the Control frame.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was sent.</param>
    ''' <remarks>This does not guarantee that the Control has been propagated properly to the
    ''' underlying media.<para>This event is raised on the Sender side.</para></remarks>
    Event RetransmitSent(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Occurs when the underlying framing protocol has queued a reset request and sent
    ''' it onto the underlying media.</summary>
    ''' <param name="frame">The payload that was sent in the Control frame.</param>
    ''' <param name="timeStamp">Time stamp of when the frame was sent.</param>
    ''' <remarks>This does not guarantee that the Control has been propagated properly to the
    ''' underlying media.<para>This event is raised on the Sender side.</para></remarks>
    Event ResetFrameSent(ByVal frame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Raised when a frame has been received with an unexpected / unrecognized frame size
    ''' control field value.</summary>
    ''' <param name="invalidFrame">The received octets up to and including the Control octet value.</param>
    ''' <param name="timeStamp">The time when the event occurred.</param>
    ''' <remarks>This event is raised on the Receiver side.</remarks>
    Event InvalidFrameSizeReceived(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime)

    ''' <summary>Raised when a frame is receied without a start of frame (SOF) character.</summary>
    ''' <param name="invalidFrame">The received octets including the invalid SOF character.</param>
    ''' <param name="timeStamp">The time when the event occurred.</param>
    ''' <remarks>This event is raised on the Receiver side.</remarks>
    Event SofNotFound(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime)

End Interface
