' Keeps one record per hardware output name, loaded from the LogicHardwareOutputs database table
' when the collection is built, and uses those records to wire output connectors to hardware
' outputs in a logic graph document. Each record holds the diagram part IDs of the hardware
' output, its OR gate and its direct single-connector link, plus the set and count of output
' connectors that feed it; -1 marks a part that is not on the diagram. AddOutputConnector places a
' connector and then rewires by count: with more than one connector they feed an OR gate whose
' output drives the hardware output, and with one the connector links straight to the hardware
' output. The Update and Remove methods write part IDs into or clear them from a record. The
' wiring in AddOutputConnector and OutputDeleted reads those fields, so they must match the
' document when it runs. Every lookup goes through the default property, which throws for a name
' that was not loaded.
Imports System.Drawing
Imports Basler.IXSATRO.DataLibrary
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts


<System.Serializable()> Public Class HardwareOutputCollection
    Inherits DictionaryBase

#Region "Structs"
    ''' <summary>
    ''' Per-output record. Its ID fields start at -1 and are filled or reset to -1 by the
    ''' collection's Update and Remove methods.
    ''' </summary>
    <System.Serializable()> Public Class HardwareOutputItem
        ''' <summary>The details about the HardwareOutput part</summary>
        Private _hardwareOutputDetails As New HardwareOutputDetails
        ''' <summary>The number of output Connector parts connected to the HardwareOutput</summary>
        Private _outputConnectorCount As Integer
        ''' <summary>Holds a collection of OutputConnectorItems. OutputConnectorItems are items that connect to the HardwareOutput part.</summary>
        Private _outputConnectors As New OutputConnectorsCollection
        ''' <summary>The hardware output name</summary>
        Private _outputName As String
        ''' <summary>The details about the Hardware Or Gate</summary>
        Private _outputOrGate As New OrGateDetails
        ''' <summary>
        ''' -1 means no direct connector-to-output link is recorded. OutputDeleted only creates a
        ''' new direct link while this is still -1.
        ''' </summary>
        Private _singleConnectorLinkPartID As Integer = -1

        ''' <summary>
        ''' Read-only reference, so callers change the fields of the shared details object in place.
        ''' </summary>
        Public ReadOnly Property HardwareOutputDetails() As HardwareOutputDetails
            Get
                Return _hardwareOutputDetails
            End Get
        End Property

        ''' <summary>
        ''' Maintained by UpdateOutputConnector (+1 only for a new connector ID) and
        ''' RemoveOutputConnector (-1 only for a present ID), so it tracks the size of
        ''' OutputConnectors. The wiring branches in AddOutputConnector and OutputDeleted are chosen
        ''' from this value.
        ''' </summary>
        Public Property OutputConnectorCount() As Integer
            Get
                Return _outputConnectorCount
            End Get
            Set(ByVal Value As Integer)
                _outputConnectorCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only reference to the connector collection, which is changed in place through the
        ''' collection's Update and Remove methods.
        ''' </summary>
        Public ReadOnly Property OutputConnectors() As OutputConnectorsCollection
            Get
                Return _outputConnectors
            End Get
        End Property

        ''' <summary>
        ''' Dictionary key of the record. Changing it after Add does not re-key the entry.
        ''' </summary>
        Public Property OutputName() As String
            Get
                Return _outputName
            End Get
            Set(ByVal Value As String)
                _outputName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the whole details object. RemoveOrGateDetails and
        ''' UpdateOrGateDetails instead change the fields of the existing object.
        ''' </summary>
        Public Property OutputOrGate() As OrGateDetails
            Get
                Return _outputOrGate
            End Get
            Set(ByVal Value As OrGateDetails)
                _outputOrGate = Value
            End Set
        End Property

        ''' <summary>
        ''' If there is only one output connector linked to the HardwareOutput part
        ''' we do not visually link the output connector part. Instead, we link the
        ''' source output port directy to the HOutput port. When this is the case, we
        ''' keep track of this GraphLink part ID
        ''' </summary>
        Public Property SingleConnectorLinkPartID() As Integer
            Get
                Return _singleConnectorLinkPartID
            End Get
            Set(ByVal value As Integer)
                _singleConnectorLinkPartID = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' PartID and InputPortID stay -1 until the hardware output part is on the diagram. OutputType
    ''' and ContactType come from the database row.
    ''' </summary>
    <System.Serializable()> Public Class HardwareOutputDetails
        ''' <summary>The ID of the HardwareOutput part</summary>
        Public PartID As Integer = -1
        ''' <summary>The Id of the input port of the HardwareOutput part</summary>
        Public InputPortID As Integer = -1
        ''' <summary>The type of the hardware output</summary>
        Public OutputType As HardwareOutput.HardwareOutputType
        ''' <summary>The contact type of the hardware output</summary>
        Public ContactType As HardwareOutput.OutputContactType
    End Class


    ''' <summary>
    ''' All three IDs are -1 while no OR gate exists. AutoPortPartID is the port that connectors are
    ''' linked to, and OutputPortPartID feeds the hardware output's input port.
    ''' </summary>
    <System.Serializable()> Public Class OrGateDetails
        ''' <summary>The ID of the OR part</summary>
        Public PartID As Integer = -1
        ''' <summary>The ID of the Or's input port</summary>
        Public AutoPortPartID As Integer = -1
        ''' <summary>The ID of the Or's output port</summary>
        Public OutputPortPartID As Integer = -1
    End Class

    ''' <summary>Holds information about deleted outputs</summary>
    Public Structure DeletedOutput
        ''' <summary>The type of output</summary>
        Public OutputType As HardwareOutputCollection.OutputType
        ''' <summary>The name of the output</summary>
        Public OutputName As String
    End Structure


    ''' <summary>
    ''' Physical is 0, and the others take 1, 2 and 3 in order. Any value not matched by the If
    ''' chains in this class is handled as Physical.
    ''' </summary>
    Public Enum OutputType
        Physical = 0
        Remote
        LogicControlRelay
        _61850Protocol
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns the live Values view of the underlying hashtable, so its order is not defined and it
    ''' reflects later adds.
    ''' </summary>
    Public ReadOnly Property HardwareOutputsItems() As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' Throws a localized exception for an unknown name rather than returning Nothing. Every method
    ''' here that looks up by name therefore fails for outputs not loaded from the database.
    ''' </summary>
    Public ReadOnly Default Property HardwareOutput(ByVal outputName As String) As HardwareOutputItem
        Get
            If Dictionary.Contains(outputName) Then
                Return CType(Dictionary.Item(outputName), HardwareOutputItem)
            Else
                Throw New Exception(String.Format(MLString.ml_string(180, "Output Name '{0}' does not exist."), outputName))
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The collection is filled only here. Records for names not in the table can only come from
    ''' Add.
    ''' </summary>
    Public Sub New(ByVal databasePathandName As String)
        LoadHardwareOutputs(databasePathandName)

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Keyed by OutputName. A duplicate name or a Nothing name makes the dictionary throw.
    ''' </summary>
    Public Sub Add(ByVal hardwareOutput As HardwareOutputItem)
        Dictionary.Add(hardwareOutput.OutputName, hardwareOutput)

    End Sub


    ''' <summary>
    ''' Creates the connector part matching outputType for the given output object, adds it to the
    ''' document through the helper, and links it invisibly to the output object. It then creates
    ''' the hardware output part if needed and rewires by OutputConnectorCount as it stands after
    ''' that placement. outputObject must be of the type that matches outputType, or CType throws.
    ''' </summary>
    Public Sub AddOutputConnector(ByVal outputType As OutputType, ByVal graphDoc As BaslerGoObjects.LogicGraphDocument, ByVal outputObject As GoObject, ByVal logicItem As DeviceLogicVariableList.DeviceLogicVariableItem)
        Dim connectorObject As GoObject
        Dim logicOutputID As Integer
        Dim invisiblePortID As Integer

        Dim outputItem As HardwareOutputItem

        ' Reads the output's logic ID and invisible port ID before building the connector, because
        ' the connector is constructed with that logic ID.
        If outputType = outputType.Remote Then
            Dim remoteOutput As RemoteOutput
            remoteOutput = CType(outputObject, RemoteOutput)
            logicOutputID = remoteOutput.OutputID
            invisiblePortID = remoteOutput.InvisiblePortPartID

            connectorObject = New RemoteOutputConnector(logicItem, logicOutputID)
        ElseIf outputType = outputType.LogicControlRelay Then
            Dim outputRelay As CtrlRelayOutput = CType(outputObject, CtrlRelayOutput)
            logicOutputID = outputRelay.OutputID
            invisiblePortID = outputRelay.InvisiblePortPartID

            connectorObject = New CtrlRelayOutputConnector(logicItem, logicOutputID)
        ElseIf outputType = outputType._61850Protocol Then
            Dim _61850output As _61850Output = CType(outputObject, _61850Output)
            logicOutputID = _61850output.OutputID
            invisiblePortID = _61850output.InvisiblePortPartID

            connectorObject = New _61850OutputConnector(logicItem, logicOutputID)
        Else   'physical 
            Dim physicalOutput As PhysicalOutput = CType(outputObject, PhysicalOutput)
            logicOutputID = physicalOutput.OutputID
            invisiblePortID = physicalOutput.InvisiblePortPartID

            connectorObject = New PhysicalOutputConnector(logicItem, logicOutputID)
        End If


        ' The lookup happens before anything is added to the document, so an unknown PointName
        ' throws without changing the diagram.
        outputItem = HardwareOutput(logicItem.PointName)

        ' Layout runs left to right: connectors at x=10, the OR gate at x=225 and the hardware
        ' output at x=350, all at y=10.
        connectorObject.Position = New PointF(10, 10)
        LogicHelpers.AddObserverObject(graphDoc, outputObject, connectorObject)

        Dim outputConnectorPartID As Integer
        Dim outputConnectorPortID As Integer
        ' The connector's own invisible port part ID and output port ID are read after it has been
        ' added through the helper.
        If outputType = outputType.Remote Then
            Dim remoteOutputConnector As RemoteOutputConnector = CType(connectorObject, RemoteOutputConnector)
            outputConnectorPartID = remoteOutputConnector.InvisiblePortPartID
            outputConnectorPortID = remoteOutputConnector.OutputPortID
        ElseIf outputType = outputType.LogicControlRelay Then
            Dim ctrlRelayOutputConnector As CtrlRelayOutputConnector = CType(connectorObject, CtrlRelayOutputConnector)
            outputConnectorPartID = ctrlRelayOutputConnector.InvisiblePortPartID
            outputConnectorPortID = ctrlRelayOutputConnector.OutputPortID
        ElseIf outputType = outputType._61850Protocol Then
            Dim _61850OutputConnector As _61850OutputConnector = CType(connectorObject, _61850OutputConnector)
            outputConnectorPartID = _61850OutputConnector.InvisiblePortPartID
            outputConnectorPortID = _61850OutputConnector.OutputPortID
        Else  'physical
            Dim physicalOutputConnector As PhysicalOutputConnector = CType(connectorObject, PhysicalOutputConnector)
            outputConnectorPartID = physicalOutputConnector.InvisiblePortPartID
            outputConnectorPortID = physicalOutputConnector.OutputPortID
        End If

        ' Ties the output object's invisible port to the connector's invisible port part. The link
        ' is added only when SetupLink succeeds.
        Dim invisiblePortGraphLink As New GraphLink(GraphLink.GraphLinkType.Invisible, False)
        If invisiblePortGraphLink.SetupLink(graphDoc, invisiblePortID, outputConnectorPartID) Then
            graphDoc.Add(invisiblePortGraphLink)
        End If

        'if the hardware output does not exist, add it
        If outputItem.HardwareOutputDetails.PartID = -1 Then
            ' PartID -1 means no hardware output part is on the diagram for this name, so one is
            ' created from the logic item and its record.
            Dim hardwareOutputPart As New HardwareOutput(logicItem, outputItem)
            hardwareOutputPart.Position = New PointF(350, 10)
            graphDoc.Add(hardwareOutputPart)
        End If

        ' For example, a second connector for the same name raises the count from 1 to 2. The
        ' direct link is then removed, and if no OR gate is recorded one is built and every
        ' recorded connector is linked to it. A third connector only adds its own link to the
        ' existing gate.
        If outputItem.OutputConnectorCount > 1 Then

            'Need to check to see if we had a single connect link part made and delete it.
            If outputItem.SingleConnectorLinkPartID <> -1 Then

                ' SingleConnectorLinkPartID is not reset here. It changes only through
                ' UpdateSingleConnectorGraphLink.
                Dim sigleConnectorLinkPart As GraphLink = CType(graphDoc.FindPart(outputItem.SingleConnectorLinkPartID), GraphLink)
                graphDoc.Remove(sigleConnectorLinkPart)
            End If

            'if the HardwareOr does not exist, add it
            If outputItem.OutputOrGate.PartID = -1 Then

                ' The gate is named after the output, which is how UpdateOrGateDetails and
                ' RemoveOrGateDetails find this record again.
                Dim hardwareOrPart As New LogicComponents.HardwareOrGate(outputItem.OutputName)
                hardwareOrPart.Position = New PointF(225, 10)
                graphDoc.Add(hardwareOrPart)

                'Now that the hardware or part is down lets link the connectors
                Dim outputConnector As OutputConnectorsCollection.OutputConnector
                ' Reads AutoPortPartID right after adding the gate, so the gate's IDs must already
                ' be in the record by then, otherwise SetupLink receives -1. The loop links the
                ' recorded port ID of each connector, the new one included.
                For Each outputConnector In outputItem.OutputConnectors.Connectors
                    ' link source ports and the HardwareOr in ports
                    Dim outputLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)
                    If outputLink.SetupLink(graphDoc, outputConnector.OutputPortID, outputItem.OutputOrGate.AutoPortPartID) Then
                        graphDoc.Add(outputLink)
                    End If
                Next

                ' link the HardwareOr out ports to the HardwareOutput port                        
                Dim orGateToHardwareOutput As New GraphLink(GraphLink.GraphLinkType.Connector, False)
                ' Links the gate's output port to the hardware output's input port, completing
                ' connectors to OR gate to hardware output.
                If orGateToHardwareOutput.SetupLink(graphDoc, outputItem.OutputOrGate.OutputPortPartID, outputItem.HardwareOutputDetails.InputPortID) Then
                    graphDoc.Add(orGateToHardwareOutput)
                End If


            Else
                'The output or gate exists, lets just link the two output points
                Dim newOutputLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)
                ' With the gate already wired, only the new connector's output port is linked to
                ' the gate's auto-linking port.
                If newOutputLink.SetupLink(graphDoc, outputConnectorPortID, outputItem.OutputOrGate.AutoPortPartID) Then
                    graphDoc.Add(newOutputLink)
                End If
            End If


        Else   ' only one output connected

            'Need to check to see if we had a orGate part made and delete it.
            If outputItem.OutputOrGate.PartID <> -1 Then
                ' With one connector left, any recorded OR gate is removed so the connector can
                ' drive the hardware output directly.
                Dim orGatePart As LogicComponents.HardwareOrGate = CType(graphDoc.FindPart(outputItem.OutputOrGate.PartID), LogicComponents.HardwareOrGate)
                graphDoc.Remove(orGatePart)
            End If

            'if the output is only linked to on thing then connect them directly
            Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)
            ' The direct link is flagged and carries the output name, matching the partID/name
            ' pair that UpdateSingleConnectorGraphLink records.
            If singleConnectorLink.SetupLink(graphDoc, outputConnectorPortID, outputItem.HardwareOutputDetails.InputPortID) Then
                singleConnectorLink.IsSingleConnectorLink = True
                singleConnectorLink.OutputPointName = outputItem.OutputName
                graphDoc.Add(singleConnectorLink)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks keys only, with no exception for an unknown name, unlike the default property.
    ''' </summary>
    Public Function Contains(ByVal outputName As String) As Boolean
        Return Dictionary.Contains(outputName)
    End Function


    ''' <summary>
    ''' Checks to see if a changed in output name caused the attached output
    ''' connector to be deleted as well. 
    ''' </summary>
    ''' <param name="deletedOutput">The info about the changed output</param>
    ''' <param name="graphDoc">The logic area document</param>
    Public Sub OutputDeleted(ByVal deletedOutput As HardwareOutputCollection.DeletedOutput, ByVal graphDoc As BaslerGoObjects.LogicGraphDocument)
        ' Throws if the deleted output's name is not in the collection.
        Dim outputItem As HardwareOutputItem
        outputItem = HardwareOutput(deletedOutput.OutputName)

        ' If no outputconnectors were attached to the deleted output we know that an output connector was 
        ' also deleted. When an outputConnector is Deleted, it deletes all items that it connects to.
        ' The only thing an output connector connects to is the HardwareOutput and this Orgate
        If outputItem.OutputConnectorCount = 0 Then

            ' FindPart may return Nothing when the part is already gone, so removal is guarded.
            Dim hardwareOutputPart As HardwareOutput = CType(graphDoc.FindPart(outputItem.HardwareOutputDetails.PartID), HardwareOutput)
            If Not hardwareOutputPart Is Nothing Then
                graphDoc.Remove(hardwareOutputPart)
            End If

            If outputItem.OutputOrGate.PartID <> -1 Then
                Dim hardwareOrGate As LogicComponents.HardwareOrGate = CType(graphDoc.FindPart(outputItem.OutputOrGate.PartID), LogicComponents.HardwareOrGate)
                If Not hardwareOrGate Is Nothing Then
                    graphDoc.Remove(hardwareOrGate)
                End If
            End If

        ElseIf outputItem.OutputConnectorCount = 1 Then
            If outputItem.OutputOrGate.PartID <> -1 Then
                Dim hardwareOrGate As LogicComponents.HardwareOrGate = CType(graphDoc.FindPart(outputItem.OutputOrGate.PartID), LogicComponents.HardwareOrGate)
                If Not hardwareOrGate Is Nothing Then
                    graphDoc.Remove(hardwareOrGate)
                End If
            End If

            ' The four branches differ only in variable names. Each takes the remaining first
            ' connector and links its output port to the hardware output's input port. AndAlso
            ' skips SetupLink entirely when a direct link is already recorded.
            If deletedOutput.OutputType = HardwareOutputCollection.OutputType.Remote Then

                Dim remoteOutputConnectorItem As OutputConnectorsCollection.OutputConnector = outputItem.OutputConnectors.GetFirstConnector
                Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                If outputItem.SingleConnectorLinkPartID = -1 AndAlso _
                singleConnectorLink.SetupLink(graphDoc, remoteOutputConnectorItem.OutputPortID, outputItem.HardwareOutputDetails.InputPortID) Then
                    singleConnectorLink.IsSingleConnectorLink = True
                    singleConnectorLink.OutputPointName = outputItem.OutputName
                    graphDoc.Add(singleConnectorLink)
                End If
            ElseIf deletedOutput.OutputType = HardwareOutputCollection.OutputType.LogicControlRelay Then
                Dim logicControlOutputConnectorItem As OutputConnectorsCollection.OutputConnector = outputItem.OutputConnectors.GetFirstConnector
                Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                If outputItem.SingleConnectorLinkPartID = -1 AndAlso _
                singleConnectorLink.SetupLink(graphDoc, logicControlOutputConnectorItem.OutputPortID, outputItem.HardwareOutputDetails.InputPortID) Then
                    singleConnectorLink.IsSingleConnectorLink = True
                    singleConnectorLink.OutputPointName = outputItem.OutputName
                    graphDoc.Add(singleConnectorLink)
                End If
            ElseIf deletedOutput.OutputType = HardwareOutputCollection.OutputType._61850Protocol Then
                Dim _61850OutputConnectorItem As OutputConnectorsCollection.OutputConnector = outputItem.OutputConnectors.GetFirstConnector
                Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                If outputItem.SingleConnectorLinkPartID = -1 AndAlso _
                singleConnectorLink.SetupLink(graphDoc, _61850OutputConnectorItem.OutputPortID, outputItem.HardwareOutputDetails.InputPortID) Then
                    singleConnectorLink.IsSingleConnectorLink = True
                    singleConnectorLink.OutputPointName = outputItem.OutputName
                    graphDoc.Add(singleConnectorLink)
                End If


            Else
                Dim physicalOutputConnectorItem As OutputConnectorsCollection.OutputConnector = outputItem.OutputConnectors.GetFirstConnector
                Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                If outputItem.SingleConnectorLinkPartID = -1 AndAlso _
                singleConnectorLink.SetupLink(graphDoc, physicalOutputConnectorItem.OutputPortID, outputItem.HardwareOutputDetails.InputPortID) Then
                    singleConnectorLink.IsSingleConnectorLink = True
                    singleConnectorLink.OutputPointName = outputItem.OutputName
                    graphDoc.Add(singleConnectorLink)
                End If
            End If

        ElseIf outputItem.OutputConnectorCount > 1 Then
            'With more than one output connector we just need to remove the unlinked pins. 
            Dim hardwareOrGate As LogicComponents.HardwareOrGate = CType(graphDoc.FindPart(outputItem.OutputOrGate.PartID), LogicComponents.HardwareOrGate)
            ' The gate stays in place with two or more connectors. Only input ports left without
            ' links are dropped.
            hardwareOrGate.RemoveUnLinkedInputPorts()
        End If

    End Sub

    ''' <summary>
    ''' Resets the OR gate IDs to -1, so the next AddOutputConnector with more than one connector
    ''' builds a new gate.
    ''' </summary>
    Public Sub RemoveOrGateDetails(ByVal orGate As LogicComponents.HardwareOrGate)
        Dim outputItem As HardwareOutputItem = HardwareOutput(orGate.OutputName)
        outputItem.OutputOrGate.PartID = -1
        outputItem.OutputOrGate.AutoPortPartID = -1
        outputItem.OutputOrGate.OutputPortPartID = -1
    End Sub

    ''' <summary>
    ''' Clears the hardware output's IDs, so the next AddOutputConnector creates the part again at
    ''' x=350.
    ''' </summary>
    Public Sub RemoveOutput(ByVal hardwareOutput As HardwareOutput)
        Dim hardwareOutputItem As HardwareOutputItem = Me.HardwareOutput(hardwareOutput.PointName)
        hardwareOutputItem.HardwareOutputDetails.PartID = -1
        hardwareOutputItem.HardwareOutputDetails.InputPortID = -1
    End Sub
    ''' <summary>
    ''' Removes an output connector from a hardware outputs connector collection
    ''' </summary>
    ''' <param name="outputConnectorID">The outputConnectorID to remove</param>
    Public Sub RemoveOutputConnector(ByVal outputName As String, ByVal outputConnectorID As Integer)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnectorID) Then
            hardwareOutputItem.OutputConnectors.Remove(outputConnectorID)
            hardwareOutputItem.OutputConnectorCount -= 1
        End If

    End Sub

    ''' <summary>
    ''' Records the placed hardware output part's ID and input port ID under its PointName.
    ''' AddOutputConnector reads these to skip re-creation and to link to the input port.
    ''' </summary>
    Public Sub UpdateHardwareOutput(ByVal hardwareOutput As HardwareOutput)
        Dim hardwareOutputItem As HardwareOutputItem = Me.HardwareOutput(hardwareOutput.PointName)
        hardwareOutputItem.HardwareOutputDetails.PartID = hardwareOutput.PartID
        hardwareOutputItem.HardwareOutputDetails.InputPortID = hardwareOutput.InputPortID

    End Sub

    ''' <summary>
    ''' Each overload updates an existing connector entry by OutputID, or adds it and increments
    ''' OutputConnectorCount. The count grows only for new IDs.
    ''' </summary>
    Public Sub UpdateOutputConnector(ByVal outputConnector As PhysicalOutput)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputConnector.PointName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnector.OutputID) Then
            hardwareOutputItem.OutputConnectors.UpdateOutputConnector(outputConnector)
        Else
            hardwareOutputItem.OutputConnectors.AddOutputConnector(outputConnector)
            hardwareOutputItem.OutputConnectorCount += 1
        End If

    End Sub

    Public Sub UpdateOutputConnector(ByVal outputConnector As RemoteOutput)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputConnector.PointName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnector.OutputID) Then
            hardwareOutputItem.OutputConnectors.UpdateOutputConnector(outputConnector)
        Else
            hardwareOutputItem.OutputConnectors.AddOutputConnector(outputConnector)
            hardwareOutputItem.OutputConnectorCount += 1
        End If

    End Sub

    ''' <summary>
    ''' Updates an output connector part ID in the collection. If the output connector doesn't exist it is created.
    ''' </summary>
    Public Sub UpdateOutputConnector(ByVal outputConnector As CtrlRelayOutput)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputConnector.PointName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnector.OutputID) Then
            hardwareOutputItem.OutputConnectors.UpdateOutputConnector(outputConnector)
        Else
            hardwareOutputItem.OutputConnectors.AddOutputConnector(outputConnector)
            hardwareOutputItem.OutputConnectorCount += 1
        End If

    End Sub

    Public Sub UpdateOutputConnector(ByVal outputConnector As _61850Output)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputConnector.PointName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnector.OutputID) Then
            hardwareOutputItem.OutputConnectors.UpdateOutputConnector(outputConnector)
        Else
            hardwareOutputItem.OutputConnectors.AddOutputConnector(outputConnector)
            hardwareOutputItem.OutputConnectorCount += 1
        End If

    End Sub

    ''' <summary>
    ''' Same update-or-add rule as the typed overloads, for any connector that exposes the
    ''' interface.
    ''' </summary>
    Public Sub UpdateOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
        Dim hardwareOutputItem As HardwareOutputItem = HardwareOutput(outputConnector.PointName)

        If hardwareOutputItem.OutputConnectors.Contains(outputConnector.OutputID) Then
            hardwareOutputItem.OutputConnectors.UpdateOutputConnector(outputConnector)
        Else
            hardwareOutputItem.OutputConnectors.AddOutputConnector(outputConnector)
            hardwareOutputItem.OutputConnectorCount += 1
        End If

    End Sub

    ''' <summary>
    ''' Records the OR gate's part ID, auto-linking port ID and output port ID under the gate's
    ''' output name. AddOutputConnector needs these to link connectors to the gate and the gate to
    ''' the hardware output.
    ''' </summary>
    Public Sub UpdateOrGateDetails(ByVal orGate As LogicComponents.HardwareOrGate)
        Dim outputItem As HardwareOutputItem = HardwareOutput(orGate.OutputName)
        outputItem.OutputOrGate.PartID = orGate.PartID
        outputItem.OutputOrGate.AutoPortPartID = orGate.AutoLinkingPortPartID
        outputItem.OutputOrGate.OutputPortPartID = orGate.OutputPortPartID

    End Sub

    ''' <summary>
    ''' Stores the direct link's part ID under its output name. OutputDeleted creates a new direct
    ''' link only while this ID is -1.
    ''' </summary>
    Public Sub UpdateSingleConnectorGraphLink(ByVal partID As Integer, ByVal outputPointName As String)
        Dim outputItem As HardwareOutputItem = HardwareOutput(outputPointName)
        outputItem.SingleConnectorLinkPartID = partID

    End Sub
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Clears the dictionary, then adds one record per row, converting the OutputType and
    ''' OutputContacts columns through strings to integers and enum values. Any failure (a bad
    ''' number, a duplicate OutputName, a database error) is rethrown as a localized exception with
    ''' the original as its inner exception.
    ''' </summary>
    Private Sub LoadHardwareOutputs(ByVal databasePathandName As String)
        Dictionary.Clear()
        Dim dataReader As IDataReader
        Try
            Using database As New MainDatabase(databasePathandName)
                With database
                    dataReader = .ReadData(.ReadAllDataFromTableCommand("LogicHardwareOutputs"))
                    Try
                        While dataReader.Read
                            Dim outputItem As New HardwareOutputItem
                            outputItem.OutputName = dataReader("OutputName").ToString
                            With outputItem
                                .HardwareOutputDetails.OutputType = CType(CInt(dataReader("OutputType").ToString), HardwareOutput.HardwareOutputType)
                                .HardwareOutputDetails.ContactType = CType(CInt(dataReader("OutputContacts").ToString), HardwareOutput.OutputContactType)
                                Add(outputItem)
                            End With
                        End While
                    Finally
                        ' The reader is disposed in its own Finally, so it is closed even when a
                        ' row fails partway through the loop.
                        If Not (dataReader Is Nothing) Then
                            dataReader.Dispose()
                        End If
                    End Try
                End With
            End Using
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(182, "Error Loading Hardware Outputs"), ex)
        End Try

    End Sub

#End Region

End Class
