Option Strict On
Option Explicit On

Imports System.IO.Ports
Imports Basler.Utilities

Public Class Receiver

#Region "Module Level Variables"

    Protected _conn As IConnection
    Private _transactionList As TransactionList
    Private _raiseRxEvent As Boolean
    Private _AnotherDeviceIsConnecting As Boolean
    Private _IsConnecting As Boolean
    Private _ShowRxBuffer As Boolean

#End Region

#Region "Events"

    Public Event StopReadTimer()
    Public Event StartReadTimer()
    Public Event InvalidCommandHeaderReceived()

#End Region

#Region "Properties"

    Public Property AnotherDeviceIsConnecting() As Boolean
        Get
            Return (_AnotherDeviceIsConnecting)
        End Get
        Set(ByVal value As Boolean)
            Me._AnotherDeviceIsConnecting = value
        End Set
    End Property

    Public Property IsConnecting() As Boolean
        Get
            Return (_IsConnecting)
        End Get
        Set(ByVal value As Boolean)
            Me._IsConnecting = value
        End Set
    End Property

    Public Property ShowRxBuffer() As Boolean
        Get
            Return _ShowRxBuffer
        End Get
        Set(ByVal value As Boolean)
            _ShowRxBuffer = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Initializes internal variables when the class is instantiated.
    ''' </summary>
    ''' <param name="conn">Connection interface.</param>
    ''' <param name="transList">List of transactions by ID and transaction object.</param>
    ''' <remarks>When the IConnection implementation is passed into Initialize,
    ''' the Rx & Tx classes actually operate on this IConnection implementation object directly.
    ''' all deals directly with the IConnection class passed via the Initialize method.</remarks>
    Public Sub Initialize(ByVal conn As IConnection, ByVal transList As TransactionList, Optional ByVal showRxBuffer As Boolean = False)
        _conn = conn
        _transactionList = transList
        Me.ShowRxBuffer = showRxBuffer
    End Sub

    Public Sub SetRxEventState(ByVal state As Boolean)
        If state = True Then
            _raiseRxEvent = True
        Else
            _raiseRxEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Compares the CRC calculated from data against the CRC appended
    ''' to the end of the frame, also provided. Only the data portion of the
    ''' transaction is returned for legal CRC comparisons, which are
    ''' separated from the rest of the parameters from the frame.
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>The data field varies in content depending on whether the framing is a Tx frame or an Rx frame.<br />
    ''' <ul><li>In the Tx Frame it begins with an OPTIONS byte indicating the sequence number of the frame.</li>
    ''' <li>In the Rx Frame it also begins with the OPTIONS byte, except that it has more information encoded in it.
    ''' It encodes the Frame Type, the Sequence bit, and a 6-bit ObjectID indicating what does this data frame is responding to.</li></ul>
    ''' The funtion reads the bytes from the sockets buffer till it gets 8 bytes i.e command header length. And then checks if the command header is valid.
    ''' If the command header is valid it continues and reads rest of the packet and then processes the packet.</remarks>
    Public Function ReceivePacket() As Boolean

        Dim success As Boolean = True
        Dim cmdHeaderBuffer(7) As Byte

        ' Read enough bytes to have a complete command header.
        Dim reading As Integer = Me.ReadBytes(cmdHeaderBuffer, 0, cmdHeaderBuffer.Length)

        If reading < 8 Then
            success = False
            Return success
        End If

        Dim cmdHeader As New CommandPacket.CommandHeader

        Dim validCmdHeader As Boolean = Me.IsValidCommandHeader(cmdHeaderBuffer, cmdHeader)
        If validCmdHeader = True Then

            Try
                Dim totalLength As Integer = Convert.ToInt32(cmdHeader.TotalLength) 'Total Length of the Packet

                If totalLength < reading Then
                    CommUtils.AddEventToEventLog("Invalid Packet Length (" & BinaryUtils.ByteArrayToHex(cmdHeaderBuffer, False) & ")")
                    success = False
                    Return success
                End If

                Dim packetBuffer() As Byte = cmdHeaderBuffer
                Dim received As Integer = reading

                ' Read the remaining bytes for the packet, growing the buffer as data arrives...
                Do While received < totalLength
                    Dim nextSize As Integer = CInt(Math.Min(CLng(totalLength), CLng(packetBuffer.Length) * 2))
                    ReDim Preserve packetBuffer(nextSize - 1)
                    Dim wanted As Integer = nextSize - received
                    Dim nRead As Integer = Me.ReadBytes(packetBuffer, received, wanted)
                    If nRead < wanted Then
                        success = False
                        Return success
                    End If
                    received = nextSize
                Loop


                Dim isKeepAlivePacket As Boolean = False
                Dim isFinalPacket As Boolean = False

                ' Process the newly received packet.
                Dim transID As Integer = Convert.ToInt32(cmdHeader.TransactionID)

                If CommandPacket.IsFinalResponsePacket(cmdHeader) Then
                    isFinalPacket = True
                    _conn.FinalPacketReceived()
                ElseIf CommandPacket.IsKeepAlivePacket(cmdHeader) Then
                    isKeepAlivePacket = True
                Else
                    _conn.FinalPacketNotReceived()
                End If

                Me.ProcessPacket(transID, packetBuffer, isFinalPacket, isKeepAlivePacket)
                Me.HandlePacketMetrics(cmdHeader, packetBuffer, isFinalPacket, isKeepAlivePacket)

            Catch ex As Exception
                CommUtils.AddExceptionToEventLog(ex, True)
                success = False

            End Try


        ElseIf validCmdHeader = False AndAlso IsConnecting = True Then

            ' Trying to recover from a fluky status register situation, where STS register
            ' contains current trans id, but is object list is wrong.  When this happens,
            ' We will recover here.  Assuming that we get the final ack containing the 
            ' object list or error flags.

            Try
                ' Process the newly received packet.
                Dim transID As Integer = Convert.ToInt32(cmdHeader.TransactionID)
                Dim errorFlag As Boolean = (cmdHeader.ResponseFlag And CommandPacket.ResponseFlags.ErrorFlag) = CommandPacket.ResponseFlags.ErrorFlag

                If transID = 65535 AndAlso errorFlag = True Then

                    AnotherDeviceIsConnecting = True
                    Me._conn.FinalPacketReceived()
                    success = False
                    Return False

                Else

                    CommUtils.AddEventToEventLog("Invalid Command Header (" & BinaryUtils.ByteArrayToHex(cmdHeaderBuffer, False) & "); Closing Connection...")
                    RaiseEvent InvalidCommandHeaderReceived()
                    success = False

                End If

            Catch ex As Exception
                CommUtils.AddExceptionToEventLog(ex, True)
                success = False
            End Try


        Else

            CommUtils.AddEventToEventLog("Invalid Command Header (" & BinaryUtils.ByteArrayToHex(cmdHeaderBuffer, False) & "); Closing Connection...")
            RaiseEvent InvalidCommandHeaderReceived()
            success = False

        End If

        Return success

    End Function

    ''' <summary>
    ''' Reads the number of bytes specified by 'bytesToRead' and returns them in 'buffer'.
    ''' Inserting the bytes read at (offset), for subsequent readAttempts after the first.
    ''' </summary>
    ''' <param name="buffer">Buffer to fill with data.</param>
    ''' <param name="offset">Buffer offset for subsequent reads.</param>
    ''' <param name="bytesToRead">Number of bytes to read.</param>
    ''' <returns>The number of bytes read.</returns>
    ''' <remarks>On reading the data from the sockets buffer, ReadBytes also keeps a 
    ''' track of the total number of bytes recieved.<br/>Note: Read, in the code below, corresponds to the defintion
    ''' in the Transport classes like SocketTransport.</remarks>
    Public Overridable Function ReadBytes(ByRef buffer() As Byte, ByVal offset As Integer, ByVal bytesToRead As Integer) As Integer

        Dim readAttempt As Integer = 0
        Dim totalBytesRead As Integer = 0

        Do

            ' Read bytes.
            readAttempt = Me._conn.Read(buffer, totalBytesRead + offset, bytesToRead - totalBytesRead)

            If readAttempt <= 0 Then
                ' Something wrong happened...
                Exit Do

            Else
                ' We got some bytes.
                Me._conn.Metrics.TotalBytes += readAttempt
                totalBytesRead += readAttempt
                readAttempt = totalBytesRead

            End If

        Loop While totalBytesRead < bytesToRead

        ' Return the total number of bytes read.
        Return readAttempt

    End Function

#End Region

#Region "Private Methods"

    Private Sub HandlePacketMetrics(ByVal cmdHeader As CommandPacket.CommandHeader, ByVal buffer() As Byte, ByVal isFinalPacket As Boolean, ByVal isKeepAlivePacket As Boolean)

        Dim errorFlag As Boolean = (cmdHeader.ResponseFlag And CommandPacket.ResponseFlags.ErrorFlag) = CommandPacket.ResponseFlags.ErrorFlag

        If isKeepAlivePacket = True Then
            Me._conn.Metrics.TotalKeepAlivePackets += 1
        End If
        If isFinalPacket = True Then
            Me._conn.Metrics.TotalFinalPackets += 1
        End If
        If errorFlag = True Then
            Me._conn.Metrics.TotalErrorPackets += 1
        End If

        If _raiseRxEvent Then
            CommUtils.AddEventForTesting("Rx LL: " & BinaryUtils.ByteArrayToHex(buffer, False))
        End If

        Me._conn.Metrics.TotalPackets += 1
        Me._conn.Metrics.SizeOfLastPacket = buffer.Length

    End Sub

    ''' <summary>
    ''' Returns the command header.
    ''' </summary>
    ''' <param name="buffer">The packet.</param>
    ''' <param name="cmdHeader">The command header.</param>
    ''' <returns>Boolean value representing whether or not the CommandHeader is valid or not.</returns>
    ''' <remarks>All the values (transid, total length, response flag, predefined words) in the command header are validated for their validity.</remarks>
    Private Function IsValidCommandHeader(ByVal buffer() As Byte, ByRef cmdHeader As CommandPacket.CommandHeader) As Boolean

        Dim success As Boolean = False
        Dim cmdHeaderBuffer(7) As Byte

        Array.Copy(buffer, cmdHeaderBuffer, 8)

        If CommandPacket.ParseCommandHeader(cmdHeaderBuffer, cmdHeader) AndAlso _
            CommandPacket.IsValidTransaction(Convert.ToInt32(cmdHeader.TransactionID)) Then

            success = True

        End If

        Return success

    End Function

    ''' <summary>
    ''' This function processes a packet as follows:<br />
    ''' First if finds the transaction in the transaction collection that the packet belongs to. The
    ''' packet's CommandHeader mentions the transaction ID. The transaction ID is checked with all the
    ''' current active transactions in the transaction list<br />
    ''' Once the transaction is found, the AddRxParams method is called on the transaction object and in the 
    ''' AddRxParams method, packet is then added in the packet collection of the transaction.<br/>
    ''' After adding the packet, the commandparameter object enqueues itself in the RxParametersList of the Transaction.<br/>
    ''' If the packet is the last packet after adding the packet in the transaction, PendingTransDoneEvent event is raised which informs the PortIO class,
    ''' so that it calls the Tx.SendPackets to send the next set of packets.
    ''' </summary>
    ''' <param name="transID">The packet trans ID.</param>
    ''' <param name="packet">The packet.</param>
    ''' <param name="isFinalPacket">Boolean value representing whether or not the packet is final packet.</param>
    ''' <param name="isKeepAlivePacket">Boolean value representing whether or not the packet is a keepAlice Packet.</param>
    ''' <remarks>The collection of transaction is maintained as a hashtable using the transactionlist transobj in the porti class.<br />
    ''' The caller of this method will fire the following event based on this function's action:<br />
    ''' PendingTransDoneEvent</remarks>
    Private Sub ProcessPacket(ByVal transID As Integer, ByVal packet() As Byte, ByVal isFinalPacket As Boolean, ByVal isKeepAlivePacket As Boolean)

        Dim rxParams As Parameters
        Dim params As New Parameters
        params.RxBuffer = packet
        rxParams = params

        If Parser.DecomposePacket(rxParams) Then

            Dim transaction As Transaction = Nothing

            Try

                ' First check the information based on this transaction id (we cannot get
                ' transaction id from the status registser here, so the received packet information
                ' itself may have to be used)
                ' If the transaction is not found in the transaction list,
                ' then signal an invalid transaction.

                If _transactionList.ContainsKey(transID) Then

                    ' Only update the transaction with the params if the
                    ' key matches the received transid.
                    transaction = _transactionList.GetTransaction(transID)

                    If isKeepAlivePacket = True Then
                        transaction.KeepAlivePacketReceived = True
                    End If

                    If transaction.ValidTransactionID(rxParams.RxCommandHeader.TransactionID) Then

                        If isKeepAlivePacket = False OrElse rxParams.RxKeyValuePairs IsNot Nothing Then
                            Me.AddRxParamsToTransaction(transID, transaction, rxParams, isFinalPacket)
                        End If

                    Else
                        ' Check for other outstanding transactions and remove only one
                        ' whose transaction id matches.  For all other transaction entries,
                        ' set the transaction id to still outstanding and update any necessary
                        ' rx params.
                        Me.CheckOutstandingTransactions(transaction, transID, rxParams, isFinalPacket)

                    End If

                Else
                    _transactionList.SignalInvalidTransaction(transID, packet, isFinalPacket)
                End If

            Catch ex As Exception
                CommUtils.AddExceptionToEventLog(ex, True)

            End Try

        Else
            CommUtils.AddEventToEventLog(String.Format("Receiver.ProcessPacket, Parser.DecomposePacket Failed. (Packet: {0})", BinaryUtils.ByteArrayToHex(packet, False)))
        End If

    End Sub

    Private Sub CheckOutstandingTransactions(ByVal runningTrans As Transaction, ByVal transID As Integer, ByVal params As Parameters, ByVal isFinalPacket As Boolean)

        Dim outstandingTrans() As Transaction = Me._transactionList.OutstandingTransactions()

        Dim onRunningList As Boolean = False
        For kdx As Integer = 0 To outstandingTrans.Length - 1

            ' Check the existing list for a transaction with a matching TXID.
            If transID = Convert.ToInt32(outstandingTrans(kdx).TxTransID) Then

                onRunningList = True
                Me.AddRxParamsToTransaction(transID, outstandingTrans(kdx), params, isFinalPacket)

                If isFinalPacket Then
                    ' We found the transaction bu we did not remove it from the
                    ' list in the AddRxParamsToTransaction method. So just
                    ' exit from this method.
                    Return
                End If

            End If
        Next

        If Not onRunningList Then

            ' This transaction id is not in the running list.
            Dim cmd As String = "N/A"
            Dim response As String = BinaryUtils.ByteArrayToHex(params.RxBuffer, False)

            If cmd.Length > 50 Then
                cmd = cmd.Substring(0, 50) & "..."
            End If
            If response.Length > 50 Then
                response = response.Substring(0, 50) & "..."
            End If

            CommUtils.AddEventToEventLog(String.Format("Invalid Transaction({0})!", transID) & vbTab & _
                String.Format("Tx: {0}", cmd) & vbTab & _
                String.Format("Rx: {0}", response))

            Me._conn.Metrics.TotalInvalidTrans += 1

            ' This transaction id is not in the running list.  Send it to the _invalidParmList
            ' where it will be picked up and processed as an error.
            Me._transactionList.SignalInvalidTransaction(transID, params.RxBuffer, isFinalPacket)

        End If

    End Sub

    Private Sub AddRxParamsToTransaction(ByVal transID As Integer, ByVal trans As Transaction, ByVal params As Parameters, ByVal isFinalPacket As Boolean)

        ' Add the parsed Rx data to the transaction.
        trans.AddRxParams(params)

        If _transactionList.SignalValidTransaction(transID, isFinalPacket) = False Then
            CommUtils.AddEventToEventLog(String.Format("ERROR Signaling Valid Transaction, Transaction ID {0} is not in Transaction List!", transID))
        Else
            If ShowRxBuffer = True Then
                Dim rxBuffer As String = BinaryUtils.ByteArrayToHex(params.RxBuffer, False)
                CommUtils.AddEventForTesting(String.Format("RxParams Added To Queue: {0}", rxBuffer))
            End If
        End If

        If isFinalPacket Then
            Me._conn.Metrics.TotalValidTrans += 1
            RaiseEvent StopReadTimer()
        Else
            RaiseEvent StartReadTimer()
        End If

    End Sub

#End Region

End Class
