' Represents a logic function block on the diagram, built from its own clone of a LogicElementData
' template. The data can be used as is, or first updated from a saved XML node: part ID, lock
' state, per-port part IDs and BPIs, and a scaled position. After that, UpdateLogicBlockBPIs can
' copy binary point indexes from a BPICollection onto the block's input and output ports. Ports
' are looked up by keys of the form "I-<PointName>" and "O-<PointName>". These keys match the
' attribute prefixes read from the XML.
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents

Namespace LogicFunctions

    <Serializable()> Friend Class LogicFunctionBlock
        Inherits LogicBlocksBase

        'New method for Functions 
        Public Sub New(elementData As LogicElementData)
            ' LogicBlockData holds the result of Clone, so later changes to this block go to that
            ' object and not to the elementData argument.
            LogicBlockData = elementData.Clone()
            Initialize()
        End Sub


        Public Sub New(ByVal elementData As LogicElementData, ByVal node As Xml.XmlNode)
            LogicBlockData = elementData.Clone()
            ' The XML values are applied to the block's own LogicBlockData and not to the passed
            ' template. Initialize runs only after this, so anything it reads from LogicBlockData
            ' already holds the loaded part IDs, BPIs and position.
            UpdateElementData(LogicBlockData, node)
            Initialize()
        End Sub

        ''' <summary>
        ''' Points without a Go port are skipped entirely. For each remaining point, the index comes
        ''' from either the database data or the device-file data of the matching BPICollection
        ''' entry, chosen by useDatabaseBPI. Either list argument may be Nothing, and its reporting
        ''' is then skipped.
        ''' </summary>
        Public Sub UpdateLogicBlockBPIs(ByVal digitalPointData As BPICollection, ByVal useDatabaseBPI As Boolean,
                                        ByVal pointNameNotFound As ArrayList, ByVal bpiNotFound As ArrayList)

            For i As Integer = 0 To LogicBlockData.InputList.Count - 1
                Dim pointData As LogicElementData.ElementPointData = LogicBlockData.InputList(i)
                If pointData.HasGoPort AndAlso digitalPointData.ContainsPointName(pointData.PointName) Then
                    Dim portKey As String = String.Format("I-{0}", pointData.PointName)
                    Dim binaryPointIndex As Integer
                    If useDatabaseBPI Then
                        binaryPointIndex = digitalPointData.GetByPointName(pointData.PointName).DataBaseData.BinaryPointIndex
                    Else
                        binaryPointIndex = digitalPointData.GetByPointName(pointData.PointName).DeviceFileData.BinaryPointIndex
                    End If
                    ' Any index other than 99999 is written to both the port and its PortMarker.
                    ' For example, input "IN1" with index 5 sets 5 on port "I-IN1". A value of
                    ' 99999 instead records the name in bpiNotFound. If the port lookup fails,
                    ' nothing is recorded.
                    If binaryPointIndex <> 99999 Then
                        Dim foundInputPort As InputPort = CType(FindChild(portKey), InputPort)
                        If foundInputPort IsNot Nothing Then
                            foundInputPort.BinaryPointIndex = binaryPointIndex
                            DirectCast(foundInputPort.UserObject, BaslerMarkers.PortMarker).BinaryPointIndex = binaryPointIndex
                        End If
                    ElseIf bpiNotFound IsNot Nothing Then
                        bpiNotFound.Add(pointData.PointName)
                    End If
                ElseIf pointData.HasGoPort AndAlso pointNameNotFound IsNot Nothing Then
                    ' Reached when the point has a Go port but its name is absent from
                    ' digitalPointData.
                    pointNameNotFound.Add(pointData.PointName)
                End If
            Next

            ' Same rules as the input loop, with "O-" keys and OutputPort.
            For i As Integer = 0 To LogicBlockData.OutputList.Count - 1
                Dim pointData As LogicElementData.ElementPointData = LogicBlockData.OutputList(i)
                If pointData.HasGoPort AndAlso digitalPointData.ContainsPointName(pointData.PointName) Then
                    Dim portKey As String = String.Format("O-{0}", pointData.PointName)
                    Dim binaryPointIndex As Integer
                    If useDatabaseBPI Then
                        binaryPointIndex = digitalPointData.GetByPointName(pointData.PointName).DataBaseData.BinaryPointIndex
                    Else
                        binaryPointIndex = digitalPointData.GetByPointName(pointData.PointName).DeviceFileData.BinaryPointIndex
                    End If
                    If binaryPointIndex <> 99999 Then
                        Dim foundOutputPort As OutputPort = CType(FindChild(portKey), OutputPort)
                        If foundOutputPort IsNot Nothing Then
                            foundOutputPort.BinaryPointIndex = binaryPointIndex
                            DirectCast(foundOutputPort.UserObject, BaslerMarkers.PortMarker).BinaryPointIndex = binaryPointIndex
                        End If
                    ElseIf bpiNotFound IsNot Nothing Then
                        bpiNotFound.Add(pointData.PointName)
                    End If
                ElseIf pointData.HasGoPort AndAlso pointNameNotFound IsNot Nothing Then
                    pointNameNotFound.Add(pointData.PointName)
                End If
            Next
        End Sub

        Public Overrides ReadOnly Property HasBPIFromDevice As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property UserPointName As String
            Get
                Return LogicBlockData.ElementName
            End Get
        End Property

        ''' <summary>
        ''' A missing PartID attribute, block-level or per-port, sets that PartID to -1. A missing
        ''' Locked attribute sets IsLocked to False.
        ''' </summary>
        Private Sub UpdateElementData(ByVal elementData As LogicElementData, ByVal node As Xml.XmlNode)
            elementData.PartID = GetAttribute_Integer(node, "PartID", -1)
            elementData.IsLocked = GetAttribute_Boolean(node, "Locked", False)

            For i As Integer = 0 To elementData.InputList.Count - 1
                Dim pointData As LogicElementData.ElementPointData = elementData.InputList(i)
                Dim portKey As String = String.Format("I-{0}", pointData.PointName)
                pointData.PartID = GetAttribute_Integer(node, String.Format("{0}-PartID", portKey), -1)
                Dim bpi As Integer = GetAttribute_Integer(node, String.Format("{0}-BPI", portKey), -1)
                ' A missing "-BPI" attribute yields -1, which keeps whatever BinaryPointIndex the
                ' cloned template already had. Any other value replaces it.
                If bpi <> -1 Then pointData.BinaryPointIndex = bpi
            Next

            For i As Integer = 0 To elementData.OutputList.Count - 1
                Dim pointData As LogicElementData.ElementPointData = elementData.OutputList(i)
                Dim portKey As String = String.Format("O-{0}", pointData.PointName)
                pointData.PartID = GetAttribute_Integer(node, String.Format("{0}-PartID", portKey), -1)
                Dim bpi As Integer = GetAttribute_Integer(node, String.Format("{0}-BPI", portKey), -1)
                If bpi <> -1 Then pointData.BinaryPointIndex = bpi
            Next

            'Scale the position
            Left = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "X", 0.0F))
            ' The stored X and Y default to 0 when absent and pass through DiagramScaler before
            ' they become Left and Top.
            Top = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "Y", 0.0F))
        End Sub

    End Class
End Namespace
