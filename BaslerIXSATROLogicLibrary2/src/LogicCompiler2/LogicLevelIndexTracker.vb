Imports Basler.TracerX

Namespace LogicCompiler2
    ''' <summary>
    ''' Class to track what index in what BFBuffer that each node in a Logic symbol is. 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class LogicLevelIndexTracker
        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicComplier2.LogicLevelIndexTracker")
        ''' <summary>
        ''' One entry per 32-bit buffer holding the last slot used in it, -1 when empty; buffer i
        ''' owns global indexes i*32 to i*32+31.
        ''' </summary>
        Private _indexBlocks As List(Of Integer)
        ''' <summary>
        ''' Maps node name to its global index, -1 until assigned. A key of the form "name|n" holds
        ''' a separate index for buffer n, which GetNodeIndex falls back to.
        ''' </summary>
        Private _trackerItems As Dictionary(Of String, Integer)

        ''' <summary>
        ''' Gets the number of BFBuffers that are filled by this LogicLevelIndexTracker.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NumberOf32BitBuffers As Integer
            Get
                ' Never below 1, since the constructor starts with one empty buffer.
                Return _indexBlocks.Count
            End Get
        End Property

        Public Sub New()
            _indexBlocks = New List(Of Integer) From {-1}
            _trackerItems = New Dictionary(Of String, Integer)
        End Sub

        ''' <summary>
        ''' Adds an item to be tracked. The index is not automatically assigned at this step. 
        ''' </summary>
        ''' <param name="nodeName">Name of the node to be added. The name of the node is defined by the Logic library. </param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal nodeName As String)
            ' Dictionary.Add throws on a duplicate name, so each node can be added only once.
            _trackerItems.Add(nodeName, -1)
        End Sub

        ''' <summary>
        ''' Adds an item to be tracked. Also sets the index. 
        ''' </summary>
        ''' <param name="nodeName">Name of the node to be added. The name of the node is defined by the Logic library. </param>
        ''' <param name="index">The index to track this node with. </param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal nodeName As String, ByVal index As Integer)
            _trackerItems.Add(nodeName, index)
        End Sub

        ''' <summary>
        ''' Assigns a previously set index. 
        ''' </summary>
        ''' <param name="nodeName"></param>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Sub AssignIndex(ByVal nodeName As String, ByVal index As Integer)
            ' Overwrites the index, or adds the node if missing, without touching _indexBlocks, so
            ' the auto-assign counters do not account for this index.
            _trackerItems(nodeName) = index
        End Sub

        ''' <summary>
        ''' Automatically assigns the next available index. Do not assign index before using this method. 
        ''' </summary>
        ''' <param name="nodeName">Name of the node to be added. The name of the node is defined by the Logic library. </param>
        ''' <remarks></remarks>
        Public Sub AutoAssignIndex(ByVal nodeName As String, Optional bufferNumber As Integer = -1)
            ' Throws KeyNotFoundException if the node was never added. A node that already has an
            ' index keeps it.
            If _trackerItems(nodeName) = -1 Then
                ' We have not assigned this output an index, auto assign it here.
                If bufferNumber = -1 Then
                    _trackerItems(nodeName) = GetNextIndex()
                Else
                    _trackerItems(nodeName) = GetNextIndex(bufferNumber)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Tests to see if the dictionary contains an item with this node name.
        ''' </summary>
        ''' <param name="nodeName">Name of the node to be tested. </param>
        ''' <remarks></remarks>
        Public Function ContainsNode(ByVal nodeName As String) As Boolean
            Return _trackerItems.ContainsKey(nodeName)
        End Function

        ''' <summary>
        ''' Gets the index of a node out of the tracker. 
        ''' </summary>
        ''' <param name="nodeName">Name of the node to retrieve the index for. </param>
        ''' <param name="bufferNumber"> Allows the tracking of indexes between buffers. The index is no longer unique for an item as there can be a collision of indexes between buffer numbers.
        ''' </param>
        ''' <remarks></remarks>
        Public Function GetNodeIndex(ByVal nodeName As String, Optional ByVal bufferNumber As Integer = -1) As Integer
            Dim tmpIndex As Integer = -1
            If bufferNumber = -1 Then
                Return _trackerItems(nodeName)
            Else
                tmpIndex = _trackerItems(nodeName)
                ' bufferNumber is 1-based: buffer n covers (n-1)*32 to (n-1)*32+31, so buffer 2
                ' covers 32 to 63. An unassigned -1 always falls outside and goes to the "name|n"
                ' lookup.
                If tmpIndex < ((bufferNumber - 1) * 32) OrElse tmpIndex > (((bufferNumber - 1) * 32) + 31) Then
                    ' The index requested is out of range of the buffer. See if the adjusted buffer was added.
                    Dim tmpName As String = String.Format("{0}|{1}", nodeName, bufferNumber)
                    If _trackerItems.ContainsKey(tmpName) Then
                        tmpIndex = _trackerItems(tmpName)
                    Else
                        Throw New Exception(String.Format(MLString.ml_string(516, "Node '{0}' does not exist in the index tracker."), tmpName))
                    End If
                End If
                Return tmpIndex
            End If
        End Function

        ''' <summary>
        ''' Gets the next available index.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function GetNextIndex() As Integer
            Dim nextIndex As Integer = -1
            ' Loop through the buffers
            For i = 0 To _indexBlocks.Count - 1
                ' First fit: earlier buffers fill before later ones. Example: buffer 0 at 31 and
                ' buffer 1 at 4 gives slot 5, global index 1*32+5 = 37.
                If _indexBlocks(i) < 31 Then
                    ' Take from this block
                    _indexBlocks(i) += 1
                    nextIndex = i * 32 + _indexBlocks(i)
                    Exit For
                End If
            Next
            ' Add a new block if we
            If nextIndex = -1 Then
                ' add another block to the end and check for the next available block
                _indexBlocks.Add(-1)
                ' Recurses at most once, because the new block starts at -1 and always has room.
                nextIndex = GetNextIndex()
            End If
            Return nextIndex
        End Function

        ''' <summary>
        ''' Gets the next available index from a specific buffer.
        ''' </summary>
        ''' <param name="bufferNumber">The bufferNumber to get the index from.</param>
        ''' <remarks></remarks>
        Private Function GetNextIndex(ByVal bufferNumber As Integer) As Integer
            Dim nextIndex As Integer = -1
            ' Grows the list until bufferNumber exists; a bufferNumber below 1 makes the lookup
            ' below go out of range.
            Do Until _indexBlocks.Count >= bufferNumber
                _indexBlocks.Add(-1)
            Loop
            If _indexBlocks(bufferNumber - 1) < 31 Then
                ' Take from this block
                _indexBlocks(bufferNumber - 1) += 1
                nextIndex = (bufferNumber - 1) * 32 + _indexBlocks(bufferNumber - 1)
            End If
            ' A full buffer throws rather than spilling into another buffer.
            If nextIndex = -1 Then
                log.DebugFormat("Buffer number '{0}' is full.", bufferNumber)
                Throw New Exception(String.Format("Buffer number '{0}' is full.", bufferNumber))
            End If
            Return nextIndex
        End Function
    End Class
End Namespace
