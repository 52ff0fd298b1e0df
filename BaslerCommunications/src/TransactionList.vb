' Tracks outstanding transactions in a synchronized table keyed by transaction ID, hands out new
' IDs from a counter that starts at a random value, and routes incoming packet notifications to
' the matching Transaction. AddTransaction registers a transaction and returns the ID to send.
' SignalValidTransaction and SignalKeelAliveRecieved set the flags that
' Transaction.WaitForRxParams polls, and a final packet removes the entry. Packets with unknown
' IDs are logged and passed on through InvalidTransactionReceived.
Option Strict On
Option Explicit On

Imports System.Threading
Imports CommandPacket
Imports Basler.Communications.CommUtils


Public Class TransactionList

#Region "ivars"

    ''' <summary>
    ''' IDs are taken modulo this value, so they run from 0 to 65534 and fit the UInt16 returned by
    ''' AddTransaction.
    ''' </summary>
    Private Const MAX_NUM_TRANSACTIONS As Integer = 65535
    Private ReadOnly _table As Hashtable = Hashtable.Synchronized(New Hashtable)
    Private _latestID As Integer
    Private _counter As Integer = -1
    Private ReadOnly _syncLock As New Object()

#End Region

#Region "events occurred"

    Public Event InvalidTransactionReceived(ByVal transID As Integer, _
                    ByVal packet As Byte(), ByVal isFinalPacket As Boolean)

#End Region

#Region "methods"

    Public Sub New()
        SetRandomTransactionID()
    End Sub

    Public Sub ClearTransactions()
        SetRandomTransactionID()
        _table.Clear()
    End Sub

    Public Function AddTransaction(ByVal transaction As Transaction) As UInt16
        ' The lock keeps ID selection and insertion together, so two concurrent AddTransaction
        ' calls cannot claim the same free ID.
        SyncLock _syncLock
            Dim newID As Integer = GetNewTransactionID()
            ' If the ID is still in use after a wrap, it is skipped and the next free ID is taken.
            Do While _table.ContainsKey(newID)
                newID = GetNewTransactionID()
            Loop
            If Not _table.ContainsKey(newID) Then
                transaction.Id = newID
                ' Reset clears received parameters and flags left from any earlier use of the same
                ' Transaction object.
                transaction.Reset()
                _table.Add(newID, transaction)
            End If
            Return Convert.ToUInt16(newID)
        End SyncLock
    End Function

    Public Sub RemoveTransaction(ByVal transID As Integer)
        If _table.ContainsKey(transID) Then
            _table.Remove(transID)
        End If
    End Sub

    Public Function ContainsKey(ByVal transID As Integer) As Boolean
        Return _table IsNot Nothing AndAlso _table.ContainsKey(transID)
    End Function

    Public Function GetTransaction(ByVal transID As Integer) As Transaction
        Return CType(_table(transID), Transaction)
    End Function

    Public Function OutstandingTransactionCount() As Integer
        Return _table.Count
    End Function

    Public Function OutstandingTransactions() As Transaction()
        ' Locking SyncRoot keeps the count used to size the array consistent with the enumeration;
        ' an empty table yields a zero-length array.
        SyncLock _table.SyncRoot
        Dim transactions(_table.Count - 1) As Transaction
        Dim iter As Integer = 0

        Dim de As IDictionaryEnumerator = _table.GetEnumerator()
        While de.MoveNext()
            transactions(iter) = CType(de.Value, Transaction)
            iter += 1
        End While

        Return transactions
        End SyncLock
    End Function

    ''' <summary>
    ''' Setting the flag makes the transaction's WaitForRxParams restart its timeout count. Returns
    ''' False when the ID is not outstanding.
    ''' </summary>
    Public Function SignalKeelAliveRecieved(ByVal transID As Integer) As Boolean
        Dim valid As Boolean = True
        If ContainsKey(transID) Then
            Dim transaction As Transaction = GetTransaction(transID)
            transaction.KeepAlivePacketReceived = True
        Else
            valid = False
        End If
        Return valid
    End Function

    Public Function SignalValidTransaction(ByVal transID As Integer, ByVal isFinalPacket As Boolean) As Boolean
        Dim valid As Boolean = True
        If ContainsKey(transID) Then
            Dim transaction As Transaction = GetTransaction(transID)
            ' A final packet marks completion and drops the entry, so later packets with this ID
            ' count as unknown; a caller's existing Transaction reference stays usable.
            If isFinalPacket Then
                transaction.FinalPacketReceived = True
                RemoveTransaction(transID)
            Else
                transaction.FinalPacketReceived = False
            End If
        Else
            valid = False
        End If

        Return valid
    End Function

    Public Sub SignalInvalidTransaction(ByVal transID As Integer, ByVal packet() As Byte, ByVal isFinalPacket As Boolean)
        AddEventToEventLog(String.Format("Transaction ID {0} is not in Transaction List", transID.ToString))
        RaiseEvent InvalidTransactionReceived(transID, packet, isFinalPacket)
    End Sub

    Private Function GetNewTransactionID() As Integer

        ' Example: a counter of 65533 becomes 65534, which is used as is; the next call gives
        ' 65535 Mod 65535 = 0, so the IDs wrap.
        Dim iter As Integer = Interlocked.Increment(_counter) Mod MAX_NUM_TRANSACTIONS
        Interlocked.Exchange(_latestID, iter)
        Return _latestID
    End Function

    Private Sub SetRandomTransactionID()
        Dim rnd As New Random()
        Dim newID As Integer = 0
        Dim prevID As Integer = 0
        Interlocked.Exchange(prevID, _latestID)
        Interlocked.Exchange(newID, prevID)
        ' Random.Next excludes its upper bound, so the start is 0 to 65533, and it must differ
        ' from the previous latest ID. Setting _counter to 100, for example, makes the first new
        ' ID 101.
        Do While prevID = newID
            newID = rnd.Next(0, 65534)
        Loop
        Interlocked.Exchange(_latestID, newID)
        Interlocked.Exchange(_counter, newID)
        rnd = Nothing
    End Sub


#End Region

End Class
