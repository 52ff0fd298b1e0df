Option Explicit On
Option Strict On

Imports System.Text
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Public Class XMLLogicFileRoutines

    ' Element and attribute names of the logic diagram file, as the node writers use them.
    Friend Const NODE_TAG As String = "Node"
    Friend Const PORT_TAG As String = "Port"
    Friend Const TYPE_ATTRIBUTE As String = "Type"
    Friend Const TYPE_NAME_ATTRIBUTE As String = "TypeName"
    Friend Const POINTNAME_ATTRIBUTE As String = "PointName"
    Friend Const PARTID_ATTRIBUTE As String = "PartID"
    Friend Const LOCKED_ATTRIBUTE As String = "Locked"
    Friend Const BPI_ATTRIBUTE As String = "BPI"
    Friend Const OUTPUTID_ATTRIBUTE As String = "OutputID"
    Friend Const XCORD_ATTRIBUTE As String = "X"
    Friend Const YCORD_ATTRIBUTE As String = "Y"
    Friend Const PORT_LINKS_ATTRIBUTE As String = "PortLinks"

    Private Enum XMLFileValidType
        Valid = 0
        DeviceError = 1
        VersionError = 2
    End Enum

    Private Structure GraphLinkType
        Dim LayerNumber As Integer
        Dim nodeData As XmlNode
    End Structure

    Private Structure AutoFixedInput
        Dim FixedInput As FixedInput
        Dim ObservedPartID As Integer
    End Structure

    Private _logicSetup As LogicSetup

    Sub New(ByVal logicSetup As LogicSetup)
        _logicSetup = logicSetup
    End Sub



    Public Function Load(ByVal fileName As String, ByRef graphDoc As LogicGraphDocument, ByVal saveLogic As Boolean, ByRef failedLinkCheck As Boolean) As Boolean
        'Make sure that we give the caller some kind of info to let them know that the
        'link checker failed.
        failedLinkCheck = False

        'Load our xml document from the file.
        Dim inStream As System.IO.FileStream = Nothing
        Dim badNodeLayers As New List(Of XmlNode)
        Dim newLayerView As LogicLayerView = Nothing

        Try
            Dim xmlDoc As XmlDocument
            Dim rootNode As XmlNode
            Dim status As XMLFileValidType
            Dim invisibleLinks As List(Of GraphLinkType)
            Dim standardLinks As List(Of GraphLinkType)


            'First, deal with the LogicDocument properties
            Dim logicDocShowLockStatus As Boolean = False
            If graphDoc IsNot Nothing Then logicDocShowLockStatus = graphDoc.LogicDocumentShowLockStatus

            'Create our necessary document so the actual logic can be loaded into it.
            newLayerView = New LogicLayerView(_logicSetup)
            Dim newLogicGraphDoc As New LogicGraphDocument(_logicSetup)
            newLogicGraphDoc.LogicDocumentShowLockStatus = logicDocShowLockStatus
            _logicSetup.InitLogicDocumentLayers(CInt(_logicSetup.LogicLayerMarkers.Count / 2), newLogicGraphDoc)
            newLayerView.uiLogicGraphView.Document = newLogicGraphDoc
            newLayerView.uiLogicGraphView.LogicSetup = _logicSetup


            'Setup the logic document's properties.
            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            inStream = New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            xmlDoc.Load(inStream)

            rootNode = xmlDoc.DocumentElement

            Dim thisDevice As String = GetAttribute_String(rootNode, "Device", "*ERROR*")
            Dim thisVersion As String = GetAttribute_String(rootNode, "Version", "*ERROR*")
            Dim isProtected As Boolean = GetAttribute_Boolean(rootNode, "Protected", False)
            Dim password As String = GetAttribute_String(rootNode, "Password", String.Empty)
            Dim lastPartID As Integer = GetAttribute_Integer(rootNode, "LastPartID", -1)
            Dim LastBPIUsed As Integer = GetAttribute_Integer(rootNode, "LastOutputID", 0)

            newLogicGraphDoc.LastPartID = lastPartID
            newLogicGraphDoc.OutputConnectorTracker.LastBPIUsed = LastBPIUsed
            newLogicGraphDoc.LogicDocumentProtected = isProtected
            newLogicGraphDoc.LogicDocumentPassword = password

            status = CheckXMLFileStatus(thisVersion, thisDevice, saveLogic)

            'If device error don't load the file; if version error, try to update the file;
            'otherwise, continue.
            If status = XMLFileValidType.DeviceError Then
                If saveLogic Then
                    'Initialize a new document in case the one stored in graphDoc is in an unknown state.
                    'This will be in the case where somehow a file is passed with a new version number,
                    'but the version number stored within the file was indeterminate.
                    'VB6 created a new file in this case and overwrote the contents of the old graph when
                    'the old graph was passed into this routine.
                    graphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
                End If

                'It's invalid, so we're leaving early.  Since we haven't made any changes yet,
                '[there is no clean up needed]
                Return False
            ElseIf status = XMLFileValidType.VersionError Then
                'close the filestream, and try to update the xml file to the latest version

                'A result of False still implies that we were unable to load the old graph for some reason. In that
                'sense this will effectively act as a decline.
                inStream.Close()

                'Update the logic diagram so that it is a in the proper format.

                'Generate the args that we will fire off in the event.
                Dim args As New UpdateXMLPicFileEventArgs(fileName, thisVersion)

                'Fire the event.
                _logicSetup.UpdateLogicPicFile(Me, args)

                'Check if the file was updated.
                If args.Success = False Then
                    'Couldn't update the file
                    If saveLogic Then
                        MessageBox.Show(MLString.ml_string(473, "Unable to open the logic diagram."), MLString.ml_string(474, "Update Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        'Initialize a new document in case the one stored in graphDoc is in an unknown state.
                        graphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
                    End If

                    Return False
                Else
                    'Reopen the file and try to load it.
                    inStream = New System.IO.FileStream(fileName, IO.FileMode.Open)
                    xmlDoc = New XmlDocument
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(inStream)

                    rootNode = xmlDoc.DocumentElement


                End If

            End If

            'Good file so far; so, create the collections to store the invisible
            'links and normal links.  We must create the invisible links AFTER
            'the nodes in case a node monitors something, like a hardware output, that
            'reads/writes a physical module.  Yes, Macro monitors so links must come after
            'nodes here too.
            invisibleLinks = New List(Of GraphLinkType)
            standardLinks = New List(Of GraphLinkType)

            Dim node As XmlNode
            For Each node In rootNode
                If node.NodeType = XmlNodeType.Element Then
                    'We aren't concerned about any other node besides ones with the name of "Layer".
                    If node.Name = "Layer" Then
                        'Check if this is a physical output or remote output layer, and if so, lets
                        'do it last.  I highly doubt that any component on a user layer could reference
                        'a component on these layers, but this should ensure that those components
                        'actually load.  Say that via auto fix, now this routine references Macro.  If
                        'Macro is loaded prior to any physical layers, macro may not update properly,
                        'e.g. "Alarm" would turn on and off on load.
                        Dim layerName As String = GetAttribute_String(node, "LayerName", "*ERROR*")
                        If layerName.Contains("Physical Output") Or _
                            layerName.Contains("Remote Output") Or _
                            layerName.Contains("LCR Outputs") Then
                            badNodeLayers.Add(node)
                        Else
                            'Try to process it; if we fail, bail.
                            If ProcessLayer(node, newLogicGraphDoc, newLayerView, invisibleLinks, standardLinks) = False Then
                                If saveLogic Then
                                    MessageBox.Show(MLString.ml_string(388, "An error occurred while loading the logic graph file."), MLString.ml_string(389, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    'Initialize a new document in case the one stored in graphDoc is in an unknown state.
                                    'The same situation would take place as above.
                                    graphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
                                End If

                                Return False
                            End If
                        End If
                    End If
                End If
            Next


            'Put all the layers with components that reference other components on other
            'layers into the document now.
            For Each node In badNodeLayers
                If ProcessLayer(node, newLogicGraphDoc, newLayerView, invisibleLinks, standardLinks) = False Then
                    If saveLogic Then
                        MessageBox.Show(MLString.ml_string(388, "An error occurred while loading the logic graph file."), MLString.ml_string(389, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        'Initialize a new document in case the one stored in graphDoc is in an unknown state.
                        'The same situation would take place as above.
                        graphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
                    End If

                    Return False
                End If
            Next

            'If we made it this far, then we're almost, but not quite done with our loading of the document.
            'We need to now load the invisible and normal link components.
            If invisibleLinks.Count <> 0 Then
                InsertLinks(invisibleLinks, GraphLink.GraphLinkType.Invisible, newLogicGraphDoc, newLayerView)
            End If

            If standardLinks.Count <> 0 Then
                Dim badLinks As New List(Of String)

                InsertLinks(standardLinks, GraphLink.GraphLinkType.Standard, newLogicGraphDoc, newLayerView, badLinks)

                If badLinks.Count > 0 Then
                    Dim sb As New StringBuilder

                    For Each link As String In badLinks
                        If sb.Length <> 0 Then sb.Append(ControlChars.NewLine)
                        sb.Append(link)
                    Next

                    If saveLogic Then
                        Dim message As String = MLString.ml_string(613, "The logic diagram being loaded contained some invalid connections between objects.  The following connections were removed:")

                        MessageBox.Show(String.Format("{0}{1}{1}{2}", message, ControlChars.NewLine, sb.ToString), MLString.ml_string(612, "Load Diagram Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    'Set the failedLinkCheck to true to let the caller know that we have a bad
                    'logic diagram.
                    failedLinkCheck = True
                End If
            End If

            newLayerView.Dispose()
            newLayerView = Nothing

            If saveLogic = True Then
                graphDoc = newLogicGraphDoc
            End If

            Return True

        Catch ex As Exception
            If saveLogic Then
                MessageBox.Show(MLString.ml_string(388, "An error occurred while loading the logic graph file."), MLString.ml_string(389, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                'Initialize a new document in case the one stored in graphDoc is in an unknown state.
                graphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
            End If

            Return False
        Finally
            If inStream IsNot Nothing Then
                inStream.Dispose()
                inStream.Close()
            End If

            If newLayerView IsNot Nothing Then
                newLayerView.Dispose()
            End If
        End Try
    End Function



    Public Sub Store(ByVal fileName As String, Optional ByVal testMode As Boolean = False)
        Try
            Using outStream As New System.IO.FileStream(fileName, IO.FileMode.Create)
                Using writer As New XmlTextWriter(outStream, Nothing)
                    writer.Formatting = Formatting.Indented

                    'Write the logic header information to the xml stream 
                    '  Device - logic targetname
                    '  Version - Logic Version Number
                    '  Protected - Whether the diagram is protected or not
                    '  Password - The password of the diagram, if any
                    writer.WriteStartElement("LogicGraph")
                    writer.WriteAttributeString("Device", String.Format("{0} Logic", _logicSetup.DeviceName))
                    writer.WriteAttributeString("Version", _logicSetup.LogicXMLFileVersion)
                    writer.WriteAttributeString("Protected", XmlConvert.ToString(_logicSetup.GraphDoc.LogicDocumentProtected))
                    writer.WriteAttributeString("Password", _logicSetup.GraphDoc.LogicDocumentPassword)
                    writer.WriteAttributeString("LastPartID", XmlConvert.ToString(_logicSetup.GraphDoc.LastPartID))
                    writer.WriteAttributeString("LastOutputID", XmlConvert.ToString(_logicSetup.GraphDoc.OutputConnectorTracker.LastBPIUsed))

                    'iterate through each layer
                    For Each layer As GoLayer In _logicSetup.GraphDoc.Layers
                        writer.WriteStartElement("Layer")

                        Dim marker As LayerMarker = _logicSetup.LogicLayerMarkers(layer.Identifier.ToString)
                        With marker
                            writer.WriteAttributeString("LayerNumber", .LayerNumber.ToString)
                            writer.WriteAttributeString("LayerName", .Name)
                            writer.WriteAttributeString("LinksLayer", .IsLinksLayer.ToString)

                            If .HasUserChangeableName Then
                                If .UseDefaultDisplayName Then
                                    writer.WriteAttributeString("UserName", "**DEFAULT**")
                                Else
                                    writer.WriteAttributeString("UserName", .UserDisplayName)
                                End If
                            End If
                        End With

                        If marker.IsLinksLayer Then
                            StoreAllLinksIn(layer, writer, testMode)
                        Else
                            'Module for current layer
                            StoreAllNodesIn(layer, writer, testMode)
                        End If

                        'End the element.
                        writer.WriteEndElement()
                    Next

                    'End the element.
                    writer.WriteEndElement()
                    writer.Close()
                End Using
                outStream.Close()
            End Using

            Dim oldSkipsUndoManager As Boolean = _logicSetup.GraphDoc.SkipsUndoManager
            _logicSetup.GraphDoc.SkipsUndoManager = True
            _logicSetup.GraphDoc.IsModified = False
            _logicSetup.GraphDoc.SkipsUndoManager = oldSkipsUndoManager
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Shared Function CreateBlankDocument(ByVal logicSetup As LogicSetup) As LogicGraphDocument
        Dim showLockStatus As Boolean
        If logicSetup.GraphDoc IsNot Nothing Then showLockStatus = logicSetup.GraphDoc.LogicDocumentShowLockStatus

        Dim blankDocument = New LogicGraphDocument(logicSetup)
        logicSetup.InitLogicDocumentLayers(CInt(logicSetup.LogicLayerMarkers.Count / 2), blankDocument)
        blankDocument.LogicDocumentShowLockStatus = showLockStatus

        Return blankDocument
    End Function

    Public Shared Function GetAttribute_Boolean(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Boolean) As Boolean
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute IsNot Nothing Then
            Return CType(attribute.Value, Boolean)
        Else
            Return errorData
        End If

    End Function

    Public Shared Function GetAttribute_Integer(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Integer) As Integer
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute IsNot Nothing Then
            Return XmlConvert.ToInt32(attribute.Value)
        Else
            Return errorData
        End If

    End Function

    Public Shared Function GetAttribute_Single(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Single) As Single
        Dim attribute As XmlAttribute
        attribute = node.Attributes(attributeName)

        If attribute IsNot Nothing Then
            Return XmlConvert.ToSingle(attribute.Value)
        Else
            Return errorData
        End If
    End Function

    Public Shared Function GetAttribute_String(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As String) As String
        Dim attribute As XmlAttribute
        attribute = node.Attributes(attributeName)

        If attribute IsNot Nothing Then
            Return attribute.Value
        Else
            Return errorData
        End If

    End Function

    Private Function CheckXMLFileStatus(ByVal logicFileVersion As String, ByVal logicFileDevice As String, ByVal showMessageBoxes As Boolean) As XMLFileValidType
        Dim invalidDevice As Boolean
        Dim invalidVersion As Boolean

        If logicFileDevice <> String.Format("{0} Logic", _logicSetup.DeviceName) Or logicFileVersion <> _logicSetup.LogicXMLFileVersion Then
            'Compare the device
            If logicFileDevice = _logicSetup.DeviceName & " Logic" Then
                invalidDevice = False
            Else
                invalidDevice = True
            End If

            If logicFileVersion = _logicSetup.LogicXMLFileVersion Then
                invalidVersion = False
            Else
                invalidVersion = True
            End If

            If invalidDevice Then
                Dim tstring() As String
                tstring = logicFileDevice.Split(" "c)

                If showMessageBoxes Then MessageBox.Show(String.Format(MLString.ml_string(390, "The logic file you are attempting to load is for a {0} device."), tstring(0)), MLString.ml_string(391, "Device Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return XMLFileValidType.DeviceError
            Else
                'Same device but some other version.
                Return XMLFileValidType.VersionError
            End If
        Else
            Return XMLFileValidType.Valid
        End If
    End Function

    Private Function CreateLogicNode(ByVal graphDoc As LogicGraphDocument, ByVal childItem As XmlNode, ByVal nodeType As LogicComponentMnemonics) As GoObject
        Dim node As GoObject = Nothing

        Select Case nodeType
            Case LogicComponentMnemonics._61850HardwareOutput
                node = New HardwareOutput(childItem, _logicSetup.DeviceLogicVariableList, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics._61850Input
                node = New _61850Input(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics._61850Output
                node = New _61850Output(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics._61850OutputConnector
                node = New _61850OutputConnector(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.Alarm
                node = New Alarm(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.AndGate
                node = New AndGate(childItem)
            Case LogicComponentMnemonics.CommentBlock
                node = New CommentBlock(childItem)
            Case LogicComponentMnemonics.Counter
                node = New Counter(childItem)
            Case LogicComponentMnemonics.CtrlRelayInput
                node = New CtrlRelayInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.CtrlRelayOutput
                node = New CtrlRelayOutput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.DropOutTimer
                If _logicSetup.LogicComponents.CurrentLogicTimerTitleVersion = TimerComponent.TimerTitleVersion.Version2 Then
                    'updated timer title
                    node = New DropOutTimer2(childItem)
                Else
                    'original timer title
                    node = New DropOutTimer(childItem)
                End If
            Case LogicComponentMnemonics.FallingEdge
                node = New FallingEdge(childItem)
            Case LogicComponentMnemonics.FixedZero, LogicComponentMnemonics.FixedOne
                node = New FixedInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.HardwareOrGate
                node = New HardwareOrGate(childItem)
            Case LogicComponentMnemonics.LCRHardwareOutput
                node = New HardwareOutput(childItem, _logicSetup.DeviceLogicVariableList, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.LCROutputConnector
                node = New CtrlRelayOutputConnector(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.NotGate
                node = New NotGate(childItem)
            Case LogicComponentMnemonics.OffPageInput
                node = New OffPageInput(childItem)
            Case LogicComponentMnemonics.OffPageOutput
                node = New OffPageOutput(childItem)
            Case LogicComponentMnemonics.OrGate
                node = New OrGate(childItem)
            Case LogicComponentMnemonics.NAndGate
                node = New NAndGate(childItem)
            Case LogicComponentMnemonics.NOrGate
                node = New NOrGate(childItem)
            Case LogicComponentMnemonics.PhysicalHardwareOutput
                node = New HardwareOutput(childItem, _logicSetup.DeviceLogicVariableList, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.PhysicalInput
                node = New PhysicalInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.PhysicalOutput
                node = New PhysicalOutput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.PhysicalOutputConnector
                node = New PhysicalOutputConnector(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.PickupTimer
                If _logicSetup.LogicComponents.CurrentLogicTimerTitleVersion = TimerComponent.TimerTitleVersion.Version2 Then
                    'updated timer title
                    node = New PickUpTimer2(childItem)
                Else
                    'original timer title
                    node = New PickUpTimer(childItem)
                End If
            Case LogicComponentMnemonics.PowerUpInitialize
                node = New PowerUpInitialize(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.PreAlarm
                node = New PreAlarm(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.RemoteHardwareOutput
                node = New HardwareOutput(childItem, _logicSetup.DeviceLogicVariableList, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.RemoteInput
                node = New RemoteInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.RemoteOutput
                node = New RemoteOutput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.RemoteOutputConnector
                node = New RemoteOutputConnector(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.ResetPriorityLatch
                node = New ResetPriorityLatch(childItem)
            Case LogicComponentMnemonics.RisingEdge
                node = New RisingEdge(childItem)
            Case LogicComponentMnemonics.SenderFail
                node = New SenderFail(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.SetGroupChange
                node = New SettingGroupChange(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.SetPriorityLatch
                node = New SetPriorityLatch(childItem)
            Case LogicComponentMnemonics.StatusInput
                node = New StatusInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.Target
                node = New Target(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.VirtualInput
                node = New VirtualInput(childItem, _logicSetup.DeviceLogicVariableList)
            Case LogicComponentMnemonics.XNOrGate
                node = New XNorGate(childItem)
            Case LogicComponentMnemonics.XOrGate
                node = New XOrGate(childItem)
            Case LogicComponentMnemonics.FunctionBlock
                Dim elementName As String = GetAttribute_String(childItem, "ElementName", "ERROR")
                Dim elementVersion As Integer = GetAttribute_Integer(childItem, "Ver", -1)

                Try
                    Dim thisElement As LogicElementList.LogicElement = _logicSetup.LogicElements(elementName, elementVersion)
                    node = New LogicFunctionBlock(thisElement.LogicElementData, childItem)
                Catch ex As Exception
                    MsgBox(String.Format(MLString.ml_string(393, "Error Loading Logic Element - {0}"), elementName))
                End Try
            Case Else
                MsgBox(MLString.ml_string(394, "Node Type does not exist."), MsgBoxStyle.Critical)
        End Select

        Return node

    End Function

    Private Function GetBadLinksDetails(ByVal fromPartID As Integer, ByVal toPartID As Integer, ByVal layerName As String, ByVal graphDoc As LogicGraphDocument) As String
        Dim fromPart As IGoIdentifiablePart = graphDoc.FindPart(fromPartID)
        Dim toPart As IGoIdentifiablePart = graphDoc.FindPart(toPartID)

        If (fromPart IsNot Nothing AndAlso TypeOf fromPart Is GoPort) AndAlso (toPart IsNot Nothing AndAlso TypeOf toPart Is GoPort) Then
            Dim fp As GoPort = DirectCast(fromPart, GoPort)
            Dim fromName As String
            Dim tp As GoPort = DirectCast(toPart, GoPort)

            fromName = DirectCast(fp.Node, BaslerGoNode).UserPointName
            Dim toName As String = DirectCast(tp.Node, BaslerGoNode).UserPointName

            Return String.Format("{0} to {1} on page '{2}'", fromName, toName, layerName)
        End If

        Return "**ERROR**"

    End Function

    ''' <summary>
    ''' Creates one link from its file element (PartID, Locked, From and To port part IDs, and the
    ''' stroke points X0/Y0...), adds it to the document and counts it for the layer. A link whose
    ''' ports cannot be joined is reported in badLinks, or in a message when badLinks is Nothing.
    ''' </summary>
    Private Sub InsertLink(ByVal node As XmlNode, ByVal linkType As GraphLink.GraphLinkType, ByVal graphDoc As LogicGraphDocument, ByVal layer As LayerMarker, Optional ByVal badLinks As List(Of String) = Nothing)
        Dim newLink As New GraphLink(linkType, GetAttribute_Boolean(node, "Locked", False))
        newLink.PartID = GetAttribute_Integer(node, "PartID", -1)
        Dim fromID As Integer = GetAttribute_Integer(node, "From", -1)
        Dim toID As Integer = GetAttribute_Integer(node, "To", -1)

        Dim numPoints As Integer = GetAttribute_Integer(node, "Points", 0)
        If numPoints > 0 Then
            Dim points(numPoints - 1) As PointF
            For i As Integer = 0 To numPoints - 1
                points(i) = New PointF(GetAttribute_Single(node, String.Format("X{0}", i), 0), GetAttribute_Single(node, String.Format("Y{0}", i), 0))
            Next
            DirectCast(newLink.RealLink, GoStroke).SetPoints(points)
        End If

        If newLink.SetupLink(graphDoc, fromID, toID) Then
            graphDoc.Add(newLink)

            ' A connector link straight into a hardware output is that output's single-connector link.
            If linkType = GraphLink.GraphLinkType.Connector AndAlso TypeOf newLink.ToNode Is HardwareOutput AndAlso TypeOf newLink.FromNode Is LogicInOutsBase Then
                Dim outputName As String = DirectCast(newLink.ToNode, HardwareOutput).PointName
                graphDoc.HardwareOutputs(outputName).SingleConnectorLinkPartID = newLink.PartID
                newLink.IsSingleConnectorLink = True
                newLink.OutputPointName = outputName
            End If

            graphDoc.BeanCounter.AddLink(newLink, layer.Name)
            If linkType <> GraphLink.GraphLinkType.Invisible Then
                graphDoc.BeanCounter.AddLinkConnection(DirectCast(newLink.FromPort, OutputPort), layer.Name)
                graphDoc.BeanCounter.AddLinkConnection(DirectCast(newLink.ToPort, InputPort), layer.Name)
            End If
        ElseIf badLinks Is Nothing Then
            MsgBox(String.Format(MLString.ml_string(494, "Link {0} could not be connected, so it was removed."), newLink.PartID))
        Else
            badLinks.Add(String.Format("{0}) {1}", badLinks.Count + 1, GetBadLinksDetails(fromID, toID, layer.DisplayName, graphDoc)))
        End If
    End Sub

    'Inserts the links that could not be created while the node layers
    'were loaded from the file, due to order limitations.
    Private Sub InsertLinks(ByVal links As List(Of GraphLinkType), ByVal linkType As GraphLink.GraphLinkType, ByVal graphDoc As LogicGraphDocument, ByVal view As LogicLayerView, _
                            Optional ByVal badLinks As List(Of String) = Nothing)
        Dim oldNodeLayerNumber As Integer = -1

        For Each link As GraphLinkType In links
            'Set the layers up for creating the current link.
            If link.LayerNumber <> oldNodeLayerNumber Then
                SetupLayer(link.LayerNumber, True, graphDoc, view)
            End If

            'Append the links
            InsertLink(link.nodeData, linkType, graphDoc, _logicSetup.LogicLayerMarkers(view.NodeLayerIdentifier), badLinks)
        Next

    End Sub

    Private Sub LoadLinksLayer(ByVal layerNode As XmlNode, ByVal layerNumber As Integer, ByVal graphDoc As LogicGraphDocument, _
            ByVal invisibleLinks As List(Of GraphLinkType), ByVal standardGraphLinks As List(Of GraphLinkType), ByVal layer As BaslerMarkers.LayerMarker)

        For Each node As XmlNode In layerNode
            If node.Name = "Link" Then
                'Invisible and standard links are kept for later; any other
                'link is created right away.
                Dim linkType As GraphLink.GraphLinkType = CType(GetAttribute_Integer(node, "Type", -1), GraphLink.GraphLinkType)
                If linkType = GraphLink.GraphLinkType.Invisible Then
                    Dim invisibleNode As New GraphLinkType
                    With invisibleNode
                        .LayerNumber = layerNumber
                        .nodeData = CType(node.Clone, XmlNode)
                    End With

                    invisibleLinks.Add(invisibleNode)
                ElseIf linkType = GraphLink.GraphLinkType.Standard Then
                    Dim standardGraphLink As New GraphLinkType
                    With standardGraphLink
                        .LayerNumber = layerNumber
                        .nodeData = CType(node.Clone, XmlNode)
                    End With

                    standardGraphLinks.Add(standardGraphLink)
                Else
                    InsertLink(node, linkType, graphDoc, layer, Nothing)
                End If
            End If
        Next

    End Sub

    Private Sub LoadNodeLayer(ByVal layerRoot As XmlNode, ByVal graphDoc As LogicGraphDocument, ByVal marker As LayerMarker)
        ' Set the UI version of the logic name so that
        ' the component can display that also
        ' This is the layer name that will be displayed and user define by the user.
        ' The layer marker class can be accessed by the identifer stored with the layer.
        Dim autoFixedInputs As List(Of AutoFixedInput) = Nothing
        Dim userName As String = GetAttribute_String(layerRoot, "UserName", "**DEFAULT**")
        If userName = "**DEFAULT**" Then
            marker.UseDefaultDisplayName = True
            marker.UserDisplayName = ""
        Else
            marker.UseDefaultDisplayName = False
            marker.UserDisplayName = userName
        End If

        For Each node As XmlNode In layerRoot
            If node.Name = "Node" Then
                'Create each node type
                Dim nodeType As LogicComponentMnemonics
                Dim attrib As XmlAttribute = node.Attributes.ItemOf("Type")

                If (attrib IsNot Nothing) Then
                    nodeType = CType(XmlConvert.ToInt32(attrib.Value), LogicComponentMnemonics)
                Else
                    Continue For
                End If

                Dim newNode As GoObject = CreateLogicNode(graphDoc, node, nodeType)

                If newNode IsNot Nothing Then
                    'We have to treat output connectors differently from any
                    'other object.  First, we do not want output connectors being auto-fixed,
                    'so we need to link them up to their initiator, the sub node that merges into
                    'the output connector.  However, to do so involves a problem.  Since we need
                    'to add output connectors in a set order depending on their initiator's location
                    'on the sheet, we cannot load and link them up easily.  So, we'll add the output
                    'connector to it's parent hardware output, which will take into account where the output
                    'connector's initiator is positioned on the sheet.  Next, we'll go back to the doc,
                    'find the initiator, and then add the output connector as an observer object to it.
                    If TypeOf newNode Is IOutputConnectorInfo Then
                        Dim connector As IOutputConnectorInfo = DirectCast(newNode, IOutputConnectorInfo)
                        Dim observedObject As GoObject

                        Dim port As HardwareOutputCollection.HardwareOutputItem = graphDoc.HardwareOutputs(connector.PointName)
                        If port.OutputConnectors.Contains(connector.OutputID) Then
                            Dim bpi As OutputConnectorsCollection.OutputConnector = port.OutputConnectors(connector.OutputID)
                            observedObject = DirectCast(graphDoc.FindPart(bpi.ObservedOutputPartID), GoObject)
                            LogicHelpers.AddObserverObject(graphDoc, observedObject, newNode)
                        Else
                            newNode = Nothing
                        End If
                    ElseIf TypeOf newNode Is FixedInput Then
                        Dim fixedInputNode = DirectCast(newNode, FixedInput)
                        If fixedInputNode.FixedType = FixedInput.FixedInputType.AUTOLOGIC_0 OrElse _
                           fixedInputNode.FixedType = FixedInput.FixedInputType.AUTOLOGIC_1 Then

                            'Get the part ID that the fixed input is observing
                            Dim partID As Integer
                            partID = GetAttribute_Integer(node, "ObservedPartID", -1)

                            Dim part As GoNode
                            part = DirectCast(graphDoc.FindPart(partID), GoNode)

                            If part Is Nothing Then
                                ' Add the part to the list.
                                If autoFixedInputs Is Nothing Then autoFixedInputs = New List(Of AutoFixedInput)

                                'Add the input to the list for post processing
                                autoFixedInputs.Add(New AutoFixedInput With {.FixedInput = fixedInputNode, .ObservedPartID = partID})
                            Else
                                LogicHelpers.AddObserverObject(graphDoc, part, newNode)
                            End If
                        Else
                            graphDoc.Add(newNode)
                        End If
                    Else
                        graphDoc.Add(newNode)
                    End If

                    If newNode IsNot Nothing Then
                        graphDoc.BeanCounter.AddNode(newNode, marker.Name)

                        'Increment the Invalid Logic Component if necessary
                        If TypeOf newNode Is IObjectEnabledStatus Then
                            Dim invalidObject As IObjectEnabledStatus
                            invalidObject = DirectCast(newNode, IObjectEnabledStatus)
                            If invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or _
                                invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or _
                                invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                graphDoc.BeanCounter.AddInvalidLogicObject(marker.Name)
                            End If
                        End If
                    End If
                End If
            End If
        Next node

        If autoFixedInputs IsNot Nothing AndAlso autoFixedInputs.Count > 0 Then
            For Each fixedInputInfo As AutoFixedInput In autoFixedInputs
                Dim part As GoNode
                part = DirectCast(graphDoc.FindPart(fixedInputInfo.ObservedPartID), GoNode)

                LogicHelpers.AddObserverObject(graphDoc, part, fixedInputInfo.FixedInput)
                graphDoc.BeanCounter.AddNode(fixedInputInfo.FixedInput, marker.Name)

                'Increment the Invalid Logic Component if necessary
                If TypeOf fixedInputInfo.FixedInput Is IObjectEnabledStatus Then
                    Dim invalidObject As IObjectEnabledStatus
                    invalidObject = DirectCast(fixedInputInfo.FixedInput, IObjectEnabledStatus)
                    If invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or _
                        invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or _
                        invalidObject.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                        graphDoc.BeanCounter.AddInvalidLogicObject(marker.Name)
                    End If
                End If
            Next fixedInputInfo
        End If
    End Sub

    Private Function ProcessLayer(ByVal node As XmlNode, ByVal graphDoc As LogicGraphDocument, ByVal view As LogicLayerView, ByVal invisibleLinks As List(Of GraphLinkType), ByVal standardGraphLinks As List(Of GraphLinkType)) As Boolean
        Dim layerNumber As Integer
        Dim layerName As String
        Dim linksLayer As Boolean
        Dim layerIdentifier As String

        layerNumber = GetAttribute_Integer(node, "LayerNumber", -1)
        layerName = GetAttribute_String(node, "LayerName", "*ERROR*")
        linksLayer = GetAttribute_Boolean(node, "LinksLayer", False)

        'Create the identifier
        layerIdentifier = LayerMarker.GenerateLayerIdentifier(layerNumber)
        If _logicSetup.LogicLayerMarkers(layerIdentifier).Name = layerName Then
            If SetupLayer(layerNumber, linksLayer, graphDoc, view) Then
                If linksLayer = False Then
                    LoadNodeLayer(node, graphDoc, _logicSetup.LogicLayerMarkers(view.NodeLayerIdentifier))
                Else
                    LoadLinksLayer(node, layerNumber, graphDoc, invisibleLinks, standardGraphLinks, _logicSetup.LogicLayerMarkers(view.NodeLayerIdentifier))
                End If

                Return True
            Else
                Return False
            End If
        Else
            Return Nothing
        End If
    End Function


    Private Function SetupLayer(ByVal layerNumber As Integer, ByVal linksLayer As Boolean, ByVal graphDoc As LogicGraphDocument, _
            ByVal view As LogicLayerView) As Boolean
        Dim LayerIdentifier As String = LayerMarker.GenerateLayerIdentifier(layerNumber)
        Dim layer As GoLayer = graphDoc.Layers.Find(LayerIdentifier)

        If layer IsNot Nothing Then
            If linksLayer = False Then
                ' Set the doc default layer
                _logicSetup.LogicLayerMarkers.ActiveLayer = LayerIdentifier

                ' Set the layer marker class info to layer marker
                view.Name = _logicSetup.LogicLayerMarkers.ActiveLayerName
                view.NodeLayerIdentifier = LayerMarker.GenerateLayerIdentifier(layerNumber)
                view.LinksLayerIdentifier = LayerMarker.GenerateLayerIdentifier(layerNumber + 1)

                graphDoc.DefaultLayer = layer
                Return True
            Else
                graphDoc.LinksLayer = layer

                If graphDoc.DefaultLayer.Identifier.ToString = LayerMarker.GenerateLayerIdentifier(layerNumber - 1) Then
                    Return True
                Else
                    ' Check if there are any previous layers.
                    If SetupLayer(layerNumber - 1, False, graphDoc, view) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        Else
            Return False
        End If
    End Function


    Private Shared Sub StoreAllLinksIn(ByVal ThisLayer As GoLayer, ByVal writer As System.Xml.XmlTextWriter, ByVal testMode As Boolean)
        Dim LogicObject As GoObject

        For Each LogicObject In ThisLayer
            If TypeOf LogicObject Is IXMLSaveState Then
                'This is a Logic Object Type
                CType(LogicObject, IXMLSaveState).SaveObjectState(writer, testMode)
            End If
        Next
    End Sub

    'This will store the logic nodes of a layer into the XML file.
    Private Shared Sub StoreAllNodesIn(ByVal ThisLayer As GoLayer, ByVal writer As System.Xml.XmlTextWriter, ByVal testMode As Boolean)
        Dim LogicObject As GoObject

        For Each LogicObject In ThisLayer
            If TypeOf LogicObject Is IXMLSaveState Then
                'This is a Logic Object Type
                Dim LogicComponent As IXMLSaveState = CType(LogicObject, IXMLSaveState)

                'Store the Logic Component into the xml file
                LogicComponent.SaveObjectState(writer, testMode)
            Else
                MsgBox(String.Format("Object '{0}' does not support IXMLSaveState.", LogicObject.GetType.ToString))
            End If
        Next

    End Sub

End Class
