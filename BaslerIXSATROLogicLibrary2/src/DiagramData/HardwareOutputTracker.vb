Imports System.Collections.Generic
Imports System.Drawing
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.DeviceData

Namespace DiagramData
    ''' <summary>
    ''' Holds one entry per output name, with the diagram part IDs of its hardware output block, OR
    ''' gate and single link; -1 marks a part that is not on the diagram.
    ''' </summary>
    <Serializable()>
    Class HardwareOutputTracker
#Region " Member Variables "

        ''' <summary>
        ''' The collection of hardware outputs
        ''' </summary>
        Private ReadOnly _hardwareOutputs As Dictionary(Of String, HardwareOutputData)

#End Region

#Region " Constructor(s) "

        ''' <summary>
        ''' Initializes a new instance of the <see cref="HardwareOutputTracker" /> class
        ''' </summary>
        ''' <param name="hardwareOutputs">The hardware outputs reference.</param>
        Public Sub New(ByVal hardwareOutputs As HardwareOutputs)
            _hardwareOutputs = New Dictionary(Of String, HardwareOutputTracker.HardwareOutputData)()

            ' The dictionary must exist before loading because Add writes into it.
            LoadHardwareOutputs(hardwareOutputs)
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Gets the total number of hardware outputs
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return _hardwareOutputs.Count
            End Get
        End Property

        ''' <summary>
        ''' Gets the collection of hardware outputs items
        ''' </summary>
        Public ReadOnly Property HardwareOutputsItems() As ICollection
            Get
                ' This is the dictionary's live Values view: later adds show up in it, and adding
                ' while it is being enumerated throws.
                Return _hardwareOutputs.Values
            End Get
        End Property

#End Region

#Region " Indexed Properties "

        ''' <summary>
        ''' Gets the hardware output data object based on the provided output name
        ''' </summary>
        ''' <param name="outputName">Name of the output.</param>
        Default Public ReadOnly Property Item(ByVal outputName As String) As HardwareOutputTracker.HardwareOutputData
            Get
                ' Every public method looks up by name through this property, so an unknown name
                ' always raises this plain Exception rather than KeyNotFoundException.
                If _hardwareOutputs.ContainsKey(outputName) Then
                    Return _hardwareOutputs(outputName)
                Else
                    Throw New Exception(String.Format("Output Name '{0}' does not exist.", outputName))
                End If
            End Get
        End Property

#End Region

#Region " Public Method(s) "

        ''' <summary>
        ''' Adds the output connector.
        ''' </summary>
        ''' <param name="outputType">Type of the output.</param>
        ''' <param name="graphDoc">The graph doc.</param>
        ''' <param name="outputObject">The output object.</param>
        ''' <param name="logicItem">The logic item.</param>
        Public Sub AddOutputConnector(ByVal outputType As OutputType, ByVal graphDoc As BaslerGoDocument,
                                      ByVal outputObject As Northwoods.Go.GoObject, ByVal logicItem As DeviceData.DeviceLogicVariables.DeviceLogicVariable)

            'Add the output connector to the field
            Dim outputID As Integer, invisiblePortPartID As Integer
            Dim newConnector As Northwoods.Go.GoObject

            ' outputType must match the concrete type of outputObject or DirectCast throws
            ' InvalidCastException; any value not listed is handled as a PhysicalOutput.
            If outputType = OutputType.Remote Then
                Dim remoteOutputObject As RemoteOutput = DirectCast(outputObject, RemoteOutput)

                outputID = remoteOutputObject.OutputID
                invisiblePortPartID = remoteOutputObject.InvisiblePortPartID

                newConnector = New RemoteOutputConnector(logicItem, outputID)

            ElseIf outputType = OutputType.LogicControlRelay Then
                Dim controlRelayOutput As CtrlRelayOutput = DirectCast(outputObject, CtrlRelayOutput)

                outputID = controlRelayOutput.OutputID
                invisiblePortPartID = controlRelayOutput.InvisiblePortPartID

                newConnector = New CtrlRelayOutputConnector(logicItem, outputID)

            ElseIf outputType = OutputType._61850Protocol Then
                Dim protocolOutput As _61850Output = DirectCast(outputObject, _61850Output)

                outputID = protocolOutput.OutputID
                invisiblePortPartID = protocolOutput.InvisiblePortPartID

                newConnector = New _61850OutputConnector(logicItem, outputID)

            Else
                Dim physicalOutputObject As PhysicalOutput = DirectCast(outputObject, PhysicalOutput)

                outputID = physicalOutputObject.OutputID
                invisiblePortPartID = physicalOutputObject.InvisiblePortPartID

                newConnector = New PhysicalOutputConnector(logicItem, outputID)
            End If

            ' An unknown PointName throws here, before anything has been added to graphDoc.
            Dim outputData As HardwareOutputData = Me(logicItem.PointName)

            ' Fixed positions lay the parts out left to right: connector at x 10, OR gate at x
            ' 225, hardware output at x 350.
            newConnector.Position = New PointF(10, 10)

            LogicHelpers.AddObserverObject(graphDoc, outputObject, newConnector)

            'Setup link between invisible and new physical output connector
            Dim inputInvisible As Integer, outputInvisible As Integer

            ' These casts match the ones above because newConnector was built from the same
            ' outputType.
            If outputType = OutputType.Remote Then
                Dim remoteConnector As LogicInOutsBase = DirectCast(newConnector, RemoteOutputConnector)

                inputInvisible = remoteConnector.InvisiblePortPartID
                outputInvisible = remoteConnector.OutputPortID

            ElseIf outputType = OutputType.LogicControlRelay Then
                Dim controlRelayConnector As LogicInOutsBase = DirectCast(newConnector, CtrlRelayOutputConnector)

                inputInvisible = controlRelayConnector.InvisiblePortPartID
                outputInvisible = controlRelayConnector.OutputPortID
            Else

                If outputType = OutputType._61850Protocol Then
                    Dim protocolConnector As LogicInOutsBase = DirectCast(newConnector, _61850OutputConnector)

                    inputInvisible = protocolConnector.InvisiblePortPartID
                    outputInvisible = protocolConnector.OutputPortID
                Else
                    Dim physicalConnector As LogicInOutsBase = DirectCast(newConnector, PhysicalOutputConnector)

                    inputInvisible = physicalConnector.InvisiblePortPartID
                    outputInvisible = physicalConnector.OutputPortID
                End If
            End If

            Dim invisibleLink As BaslerGoObjects.GraphLink = New GraphLink(GraphLink.GraphLinkType.Invisible, False)

            ' The invisible link joins the output object's invisible port to the connector's
            ' invisible port; if SetupLink fails, no link is added.
            If invisibleLink.SetupLink(graphDoc, invisiblePortPartID, inputInvisible) Then
                'Add the link
                graphDoc.Add(invisibleLink)
            End If


            ' A PartID of -1 means this output has no hardware output block yet, so only one block
            ' is ever created per output name.
            If outputData.HardwareOutputDetails.PartID = -1 Then
                'Add hardware output to graphdoc
                Dim newHardwareOutput As New HardwareOutput(logicItem, outputData) With {.Position = New PointF(350, 10)}
                ' HardwareOutputDetails.InputPortID, used by the links below, stays -1 until
                ' UpdateHardwareOutput records this block.
                graphDoc.Add(newHardwareOutput)
            End If


            ' The count is only read here and is raised only by UpdateOutputConnector, so the new
            ' connector must already be registered for this test to choose between the OR gate
            ' path and a single direct link.
            If outputData.OutputConnectorCount > 1 Then
                ' With two or more connectors, the direct connector-to-output link is replaced by
                ' the path through the OR gate.
                If outputData.SingleConnectorLinkPartID <> -1 Then
                    Dim singleConnectorLink As BaslerGoObjects.GraphLink = DirectCast(graphDoc.FindPart(outputData.SingleConnectorLinkPartID), GraphLink)
                    graphDoc.Remove(singleConnectorLink)
                End If

                ' A PartID of -1 means no OR gate is on the diagram, so one is built and every
                ' registered connector, including the new one, is linked to it.
                If outputData.OutputOrGate.PartID = -1 Then
                    'Need to add OR gate.

                    Dim orGate As New HardwareOrGate(outputData.OutputName) With {.Position = New PointF(225, 10)}
                    ' The links below read AutoPortPartID and OutputPortPartID, which stay -1
                    ' until UpdateOrGateDetails records this gate's IDs.
                    graphDoc.Add(orGate)

                    For Each connector As OutputConnectors.OutputConnector In outputData.OutputConnectors.Connectors
                        'Link all the output connectors; Connector ID = PortID
                        'You can assume that OutputOrGate.AutoLinkingPort(x)PartID is the same as OutputPort(x)PartID 
                        'since the first output added above is when it establishes link between full port and invisible port
                        'then this sets up the graph link between invisible port and first output port (making the orgate and demand output transparent to user)
                        Dim physicalPortLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                        If physicalPortLink.SetupLink(graphDoc, connector.OutputPortID, outputData.OutputOrGate.AutoPortPartID) Then
                            graphDoc.Add(physicalPortLink)
                        End If
                    Next

                    Dim linkOrgateOutputToHardwareOutput As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                    If linkOrgateOutputToHardwareOutput.SetupLink(graphDoc, outputData.OutputOrGate.OutputPortPartID, outputData.HardwareOutputDetails.InputPortID) Then
                        graphDoc.Add(linkOrgateOutputToHardwareOutput)
                    End If
                Else
                    'Setup link between new output connector and existing input(open)port on or gate (physical/remote port)
                    Dim physicalPortLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                    ' The gate already exists, so only the new connector is linked, from its
                    ' output port to the gate's auto-linking port.
                    If physicalPortLink.SetupLink(graphDoc, outputInvisible, outputData.OutputOrGate.AutoPortPartID) Then
                        graphDoc.Add(physicalPortLink)
                    End If
                End If
            Else
                ' Reached with zero or one connector: any OR gate is dropped and the connector
                ' feeds the hardware output directly.
                If outputData.OutputOrGate.PartID <> -1 Then
                    Dim orGate As HardwareOrGate = DirectCast(graphDoc.FindPart(outputData.OutputOrGate.PartID), HardwareOrGate)
                    ' The tracker's gate IDs stay set until RemoveOrGateDetails resets them.
                    graphDoc.Remove(orGate)
                End If

                'New output is singly linked to the hardware output
                Dim singleConnectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                If singleConnectorLink.SetupLink(graphDoc, outputInvisible, outputData.HardwareOutputDetails.InputPortID) Then
                    ' The flag and the output name tie this link back to its output, whose part ID
                    ' UpdateSingleConnectorGraphLink stores by name.
                    singleConnectorLink.IsSingleConnectorLink = True
                    singleConnectorLink.OutputPointName = outputData.OutputName

                    graphDoc.Add(singleConnectorLink)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Determines whether the specified output name has output.
        ''' </summary>
        ''' <param name="outputName">Name of the output.</param>
        Public Function Contains(ByVal outputName As String) As Boolean


            Return _hardwareOutputs.ContainsKey(outputName)
        End Function

        ''' <summary>
        ''' Outputs the deleted.
        ''' </summary>
        ''' <param name="deletedOutput">The deleted output.</param>
        ''' <param name="graphDoc">The graph doc.</param>
        Public Sub OutputDeleted(ByVal deletedOutput As DeletedOutput, ByVal graphDoc As BaslerGoDocument)
            Dim outputData As HardwareOutputData = Me(deletedOutput.OutputName)

            'NOTE: Assumed that the DELETE_OUTPUT_CONNECTOR calls (auto fire link and physical link) are called before
            'the delete hardware output is called in my LogicDeviceInterface.
            'IF the delete output is called first the output connector vars will be sent as well and this method will be called
            'extra times possibly mis-handling the outputs upon system startup BUT BY THAT TIME, the "DELETED OUTPUT"
            'should be gone (since should be delete auto-linked mapped relays) and thus the else conditions for links between
            'links should not be called and lead to any problems.

            If outputData.OutputConnectorCount = 0 Then
                '1. If output is removed from diagram and output has no output connectors then delete the hardware output and the Or gate.
                'DELETE LINKS FROM THE OR GATE TO HARDWARE OUTPUT IF CONNECTING (If connector count was two and toggle to one 
                'but the remove was after the toggle to one then the single connector and or gate are both deleted above 
                'before the REMOVE_OUTPUT is called and thus should update to a 0 connector output and delete any left over orgate since no longer necassary)

                'Remove the hardware output from the graphDoc
                Dim hardwareOutputPart As HardwareOutput = DirectCast(graphDoc.FindPart(outputData.HardwareOutputDetails.PartID), HardwareOutput)
                If hardwareOutputPart IsNot Nothing Then
                    graphDoc.Remove(hardwareOutputPart)
                End If

                If outputData.OutputOrGate.PartID <> -1 Then
                    Dim orGate As HardwareOrGate = DirectCast(graphDoc.FindPart(outputData.OutputOrGate.PartID), HardwareOrGate)

                    If orGate IsNot Nothing Then
                        graphDoc.Remove(orGate)
                    End If
                End If
            ElseIf outputData.OutputConnectorCount = 1 Then
                'Remove the OR gate if one exists
                If (outputData.OutputOrGate.PartID <> -1) Then
                    Dim orGate As HardwareOrGate = DirectCast(graphDoc.FindPart(outputData.OutputOrGate.PartID), HardwareOrGate)

                    If orGate IsNot Nothing Then
                        graphDoc.Remove(orGate)
                    End If
                End If

                'now setup the link from the remaining output port to the hardware output connectors
                If deletedOutput.OutputType = OutputType.Remote Then
                    ' With a count of 1 this is the only remaining connector.
                    Dim firstConnector As OutputConnectors.OutputConnector = outputData.OutputConnectors.GetFirstConnector

                    Dim connectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                    ' AndAlso skips SetupLink when a single link is already recorded, so no second
                    ' direct link is created.
                    If (outputData.SingleConnectorLinkPartID = -1) AndAlso connectorLink.SetupLink(graphDoc, firstConnector.OutputPortID, outputData.HardwareOutputDetails.InputPortID) Then
                        connectorLink.IsSingleConnectorLink = True
                        connectorLink.OutputPointName = outputData.OutputName

                        graphDoc.Add(connectorLink)
                    End If
                ElseIf deletedOutput.OutputType = OutputType.LogicControlRelay Then
                    Dim firstConnector As OutputConnectors.OutputConnector = outputData.OutputConnectors.GetFirstConnector

                    Dim connectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                    If (outputData.SingleConnectorLinkPartID = -1) AndAlso connectorLink.SetupLink(graphDoc, firstConnector.OutputPortID, outputData.HardwareOutputDetails.InputPortID) Then
                        connectorLink.IsSingleConnectorLink = True
                        connectorLink.OutputPointName = outputData.OutputName

                        graphDoc.Add(connectorLink)
                    End If
                Else

                    If deletedOutput.OutputType = OutputType._61850Protocol Then
                        Dim firstConnector As OutputConnectors.OutputConnector = outputData.OutputConnectors.GetFirstConnector

                        Dim connectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                        If (outputData.SingleConnectorLinkPartID = -1) AndAlso connectorLink.SetupLink(graphDoc, firstConnector.OutputPortID, outputData.HardwareOutputDetails.InputPortID) Then
                            connectorLink.IsSingleConnectorLink = True
                            connectorLink.OutputPointName = outputData.OutputName

                            graphDoc.Add(connectorLink)
                        End If
                    Else
                        Dim firstConnector As OutputConnectors.OutputConnector = outputData.OutputConnectors.GetFirstConnector

                        Dim connectorLink As New GraphLink(GraphLink.GraphLinkType.Connector, False)

                        If (outputData.SingleConnectorLinkPartID = -1) AndAlso connectorLink.SetupLink(graphDoc, firstConnector.OutputPortID, outputData.HardwareOutputDetails.InputPortID) Then
                            connectorLink.IsSingleConnectorLink = True
                            connectorLink.OutputPointName = outputData.OutputName

                            graphDoc.Add(connectorLink)
                        End If
                    End If
                End If
            ElseIf outputData.OutputConnectorCount > 1 Then
                'delete the unused ports on the or gate
                DirectCast(graphDoc.FindPart(outputData.OutputOrGate.PartID), HardwareOrGate).RemoveUnLinkedInputPorts()
            End If
        End Sub

        ''' <summary>
        ''' Removes the OR gate details.
        ''' </summary>
        ''' <param name="orGate">The or gate.</param>
        Public Sub RemoveOrGateDetails(ByVal orGate As HardwareOrGate)
            Dim outputData As HardwareOutputData = Me(orGate.OutputName)

            ' Resetting to -1 makes the next AddOutputConnector with more than one connector build
            ' a new gate.
            outputData.OutputOrGate.PartID = -1
            outputData.OutputOrGate.AutoPortPartID = -1
            outputData.OutputOrGate.OutputPortPartID = -1
        End Sub

        ''' <summary>
        ''' Removes the output.
        ''' </summary>
        ''' <param name="hardwareOutput">The hardware output.</param>
        Public Sub RemoveOutput(ByVal hardwareOutput As HardwareOutput)
            Dim outputData As HardwareOutputData = Me(hardwareOutput.PointName)

            ' Resetting to -1 makes the next AddOutputConnector create a new hardware output
            ' block.
            outputData.HardwareOutputDetails.PartID = -1
            outputData.HardwareOutputDetails.InputPortID = -1
        End Sub

        ''' <summary>
        ''' Removes the output connector.
        ''' </summary>
        ''' <param name="outputName">Name of the output.</param>
        ''' <param name="outputConnectorID">The output connector ID.</param>
        Public Sub RemoveOutputConnector(ByVal outputName As String, ByVal outputConnectorID As Integer)
            Dim outputData As HardwareOutputData = Me(outputName)

            ' Removing an unknown ID does nothing, so the count stays equal to the number of
            ' stored connectors.
            If outputData.OutputConnectors.Contains(outputConnectorID) Then
                outputData.OutputConnectors.Remove(outputConnectorID)
                outputData.OutputConnectorCount -= 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the hardware output.
        ''' </summary>
        ''' <param name="hardwareOutput">The hardware output.</param>
        Public Sub UpdateHardwareOutput(ByVal hardwareOutput As HardwareOutput)
            Dim outputData As HardwareOutputData = Me(hardwareOutput.PointName)

            outputData.HardwareOutputDetails.PartID = hardwareOutput.PartID
            outputData.HardwareOutputDetails.InputPortID = hardwareOutput.InputPortID
        End Sub

        ''' <summary>
        ''' Updates the output connector.
        ''' </summary>
        ''' <param name="outputConnector">The output connector.</param>
        Public Sub UpdateOutputConnector(ByVal outputConnector As PhysicalOutput)
            Dim outputData As HardwareOutputData = Me(outputConnector.PointName)

            ' Repeated updates for the same OutputID replace the stored entry without raising the
            ' count; only a new ID adds one.
            If outputData.OutputConnectors.Contains(outputConnector.OutputID) Then
                outputData.OutputConnectors.UpdateOutputConnector(outputConnector)
            Else
                outputData.OutputConnectors.AddOutputConnector(outputConnector)
                outputData.OutputConnectorCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the remote output connector.
        ''' </summary>
        ''' <param name="outputConnector">The output connector.</param>
        Public Sub UpdateOutputConnector(ByVal outputConnector As RemoteOutput)
            Dim outputData As HardwareOutputData = Me(outputConnector.PointName)

            If outputData.OutputConnectors.Contains(outputConnector.OutputID) Then
                outputData.OutputConnectors.UpdateOutputConnector(outputConnector)
            Else
                outputData.OutputConnectors.AddOutputConnector(outputConnector)
                outputData.OutputConnectorCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the control relay output connector.
        ''' </summary>
        ''' <param name="outputConnector">The output connector.</param>
        Public Sub UpdateOutputConnector(ByVal outputConnector As CtrlRelayOutput)
            Dim outputData As HardwareOutputData = Me(outputConnector.PointName)

            If outputData.OutputConnectors.Contains(outputConnector.OutputID) Then
                outputData.OutputConnectors.UpdateOutputConnector(outputConnector)
            Else
                outputData.OutputConnectors.AddOutputConnector(outputConnector)
                outputData.OutputConnectorCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the 61850 output connector.
        ''' </summary>
        ''' <param name="outputConnector">The output connector.</param>
        Public Sub UpdateOutputConnector(ByVal outputConnector As _61850Output)
            Dim outputData As HardwareOutputData = Me(outputConnector.PointName)

            If outputData.OutputConnectors.Contains(outputConnector.OutputID) Then
                outputData.OutputConnectors.UpdateOutputConnector(outputConnector)
            Else
                outputData.OutputConnectors.AddOutputConnector(outputConnector)
                outputData.OutputConnectorCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the output connector.
        ''' </summary>
        ''' <param name="outputConnector">The output connector.</param>
        Public Sub UpdateOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
            Dim outputData As HardwareOutputData = Me(outputConnector.PointName)

            If outputData.OutputConnectors.Contains(outputConnector.OutputID) Then
                outputData.OutputConnectors.UpdateOutputConnector(outputConnector)
            Else
                outputData.OutputConnectors.AddOutputConnector(outputConnector)
                outputData.OutputConnectorCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Updates the OR gate details.
        ''' </summary>
        ''' <param name="orGate">The or gate.</param>
        Public Sub UpdateOrGateDetails(ByVal orGate As HardwareOrGate)
            Dim outputData As HardwareOutputData = Me(orGate.OutputName)

            outputData.OutputOrGate.PartID = orGate.PartID
            outputData.OutputOrGate.AutoPortPartID = orGate.AutoLinkingPortPartID
            outputData.OutputOrGate.OutputPortPartID = orGate.OutputPortPartID
        End Sub

        ''' <summary>
        ''' Updates the single connector link part ID.
        ''' </summary>
        ''' <param name="partID">The part ID.</param>
        ''' <param name="outputPointName">Name of the output point.</param>
        Public Sub UpdateSingleConnectorGraphLink(ByVal partID As Integer, ByVal outputPointName As String)
            Dim outputData As HardwareOutputData = Me(outputPointName)
            ' A value of -1 means no single link exists, which lets OutputDeleted create one
            ' again.
            outputData.SingleConnectorLinkPartID = partID
        End Sub

#End Region

#Region " Private Method(s) "

        ''' <summary>
        ''' Adds the specified hardware output.
        ''' </summary>
        ''' <param name="hardwareOutput">The hardware output.</param>
        Public Sub Add(ByVal hardwareOutput As HardwareOutputData)
            ' Dictionary.Add throws ArgumentException for a duplicate OutputName and
            ' ArgumentNullException for a null one.
            _hardwareOutputs.Add(hardwareOutput.OutputName, hardwareOutput)
        End Sub

        ''' <summary>
        ''' Loads the hardware outputs.
        ''' </summary>
        ''' <param name="deviceOutputs">The hardware outputs.</param>
        Private Sub LoadHardwareOutputs(ByVal deviceOutputs As HardwareOutputs)
            Dim currHardwareOutput As HardwareOutputData
            Try

                For Each deviceOutput As HardwareOutputs.HardwareOutput In deviceOutputs.Outputs
                    ' A new entry starts with every part ID at -1 and a connector count of 0;
                    ' nothing is placed on the diagram here.
                    currHardwareOutput = New HardwareOutputData With {.OutputName = deviceOutput.OutputName}

                    With currHardwareOutput

                        .HardwareOutputDetails.OutputType = deviceOutput.OutputType
                        .HardwareOutputDetails.ContactType = deviceOutput.ContactType
                    End With

                    Add(currHardwareOutput)
                Next
            Catch ex As Exception
                ' Any failure, including a duplicate output name, is rethrown with the original as
                ' InnerException.
                Throw New Exception("Error Loading Hardware Outputs", ex)
            End Try
        End Sub

#End Region

#Region " Nested Class(es) "

        ''' <summary>
        ''' Hardware output data
        ''' </summary>
        <Serializable()>
        Class HardwareOutputData
#Region " Member Variables "

            ''' <summary>
            ''' The hardware output details.
            ''' </summary>
            Private _hardwareOutputDetails As New HardwareOutputDetails

            ''' <summary>
            ''' The output connector count
            ''' </summary>
            Private _OutputConnectorCount As Integer

            ''' <summary>
            ''' The output connectors
            ''' </summary>
            Private _outputConnectors As New OutputConnectors

            ''' <summary>
            ''' Name of the output.
            ''' </summary>
            Private _OutputName As String

            ''' <summary>
            ''' The output or gate.
            ''' </summary>
            Private _OutputOrGate As OrGateDetails

            ''' <summary>
            ''' The single connector link part ID.
            ''' </summary>
            Private _SingleConnectorLinkPartID As Integer

#End Region

#Region " Constructor(s) "

            Public Sub New()
                ' OutputOrGate is never Nothing after construction, so callers read its IDs
                ' without checking.
                Me.OutputOrGate = New OrGateDetails()
                ' -1 is the "no link" value tested elsewhere; the Integer default of 0 would not
                ' be treated as absent.
                Me.SingleConnectorLinkPartID = -1
            End Sub

#End Region

#Region " Properties "

            ''' <summary>
            ''' Gets the hardware output details.
            ''' </summary>
            Public ReadOnly Property HardwareOutputDetails() As HardwareOutputDetails
                Get
                    Return _hardwareOutputDetails
                End Get
            End Property

            ''' <summary>
            ''' Gets or sets the output connector count.
            ''' </summary>
            Public Property OutputConnectorCount() As Integer
                Get
                    Return _OutputConnectorCount
                End Get
                Set(ByVal value As Integer)
                    _OutputConnectorCount = value
                End Set
            End Property

            ''' <summary>
            ''' Gets the output connectors.
            ''' </summary>
            Public ReadOnly Property OutputConnectors() As OutputConnectors
                Get
                    Return _outputConnectors
                End Get
            End Property

            ''' <summary>
            ''' Gets or sets the name of the output.
            ''' </summary>
            Public Property OutputName() As String
                Get
                    Return _OutputName
                End Get
                Set(ByVal value As String)
                    _OutputName = value
                End Set
            End Property

            ''' <summary>
            ''' Gets or sets the output or gate.
            ''' </summary>
            Public Property OutputOrGate() As OrGateDetails
                Get
                    Return _OutputOrGate
                End Get
                Set(ByVal value As OrGateDetails)
                    _OutputOrGate = value
                End Set
            End Property

            ''' <summary>
            ''' Gets or sets the single connector link part ID.
            ''' </summary>
            Public Property SingleConnectorLinkPartID() As Integer
                Get
                    Return _SingleConnectorLinkPartID
                End Get
                Set(ByVal value As Integer)
                    _SingleConnectorLinkPartID = value
                End Set
            End Property

#End Region
        End Class

        ''' <summary>
        ''' Hardware output details
        ''' </summary>
        <Serializable()>
        Class HardwareOutputDetails
#Region " Member Variables "

            ''' <summary>
            ''' The hardware output part ID.
            ''' </summary>
            Public PartID As Integer = -1

            ''' <summary>
            ''' The input port ID.
            ''' </summary>
            Public InputPortID As Integer = -1
            ''' <summary>
            ''' Both stay at their enum defaults until LoadHardwareOutputs copies them from the
            ''' device outputs.
            ''' </summary>
            Public OutputType As HardwareOutput.HardwareOutputType
            Public ContactType As HardwareOutput.OutputContactType

#End Region
        End Class

        <Serializable()>
        Class OrGateDetails
            ''' <summary>
            ''' -1 in any of these fields means no OR gate is recorded for the output.
            ''' </summary>
            Public PartID As Integer = -1

            Public AutoPortPartID As Integer = -1

            Public OutputPortPartID As Integer = -1
        End Class

        ''' <summary>
        ''' A Structure, so each assignment or argument pass copies it.
        ''' </summary>
        Public Structure DeletedOutput
            Dim OutputType As OutputType
            Dim OutputName As String
        End Structure

        ''' <summary>
        ''' Values not listed here are treated as Physical by AddOutputConnector and OutputDeleted.
        ''' </summary>
        Public Enum OutputType
            Physical = 0
            Remote = 1
            LogicControlRelay = 2
            _61850Protocol = 3
        End Enum

#End Region

    End Class
End Namespace
