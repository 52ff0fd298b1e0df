Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports System.Text
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.DiagramData.OutputConnectors
Imports Northwoods.Go

#Region "Drawing SubModule"
''' <summary>
''' Submodule for the LogicDiagramController class that holds the xml logic file
''' routines (load and store).
''' </summary>
''' <remarks></remarks>
Friend Class XMLLogicFileRoutines

#Region "SubStructures"
    Private Structure GraphLinkType
        Public LayerNumber As Integer
        Public nodeData As XmlNode
    End Structure

    ''' <summary>
    ''' Enumeration that specifies PTI file versions.
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum XMLFileValidType
        Valid ' The file is valid
        DeviceError ' An error with the device
        VersionError_NeedsUpdated ' The file version needs to be updated
        VersionError_NewIXSATRO ' The file version is newer and IXSATRO is out of date
    End Enum
#End Region

#Region "Private Constants"
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.XMLLogicFileRoutines")
#End Region

#Region "Private Data Members"
    ''' <summary>
    ''' Contains the reference to the parent LogicDiagramController object.
    ''' </summary>
    ''' <remarks></remarks>
    Private _diagramController As LogicDiagramController
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="diagramController">Reference to the parent LogicDiagramController object.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal diagramController As LogicDiagramController)
        _diagramController = diagramController
    End Sub

    ''' <summary>
    ''' Loads a file into a new graph document.
    ''' </summary>
    ''' <param name="fileName">The name of the file to load.</param>
    ''' <param name="graphDoc">Reference to the logic graph document to put the contents of the file into.</param>
    ''' <param name="plcVerification">String containing PLC verification information.</param>
    ''' <param name="showMessages">Whether or not to show messages to the user.</param>
    ''' <remarks></remarks>
    Public Function Load(ByVal fileName As String, ByRef graphDoc As BaslerGoDocument, ByRef plcVerification As String, ByVal showMessages As Boolean) As LogicDiagramController.XMLPicFileLoadStatus
        Dim loadStatus As LogicDiagramController.XMLPicFileLoadStatus = LogicDiagramController.XMLPicFileLoadStatus.Success
        Using log.DebugCall()
            Dim logicFileStream As FileStream = Nothing
            Dim layerNodes As List(Of XmlNode) = New List(Of XmlNode)
            Try
                ' Create a logic diagram
                Dim lockStatus As Boolean = False
                If graphDoc IsNot Nothing Then
                    lockStatus = graphDoc.LogicDocumentShowLockStatus
                End If
                Dim baslerDoc As BaslerGoDocument = New BaslerGoDocument(_diagramController)    ' Create a new document
                ' Hold the current lock status of existing document so that it can be applied after loading the file
                baslerDoc.LogicDocumentShowLockStatus = lockStatus
                _diagramController.LogicLayers.InitLogicDocumentLayers(baslerDoc)

                ' Open the file
                ' Parent node to the start of the document
                Dim logicDocument As XmlDocument = New XmlDocument()
                logicFileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                logicDocument.Load(logicFileStream)
                Dim logicGraphRoot As XmlNode = logicDocument.DocumentElement

                ' Get the device name
                Dim fileDevice As String = GetAttribute_String(logicGraphRoot, "Device", "*ERROR*")

                ' Get the logic file version
                Dim logicFileVersion As String = GetAttribute_String(logicGraphRoot, "Version", "*ERROR*")

                ' Get the file protection status
                Dim [protected] As Boolean = GetAttribute_Boolean(logicGraphRoot, "Protected", False)
                Dim password As String = GetAttribute_String(logicGraphRoot, "Password", String.Empty)

                ' Get the PLC verification information
                plcVerification = GetAttribute_String(logicGraphRoot, "PLCVerification", "NA")

                ' Get the last part ID and last output ID that were currently used
                Dim lastPartID As Integer = GetAttribute_Integer(logicGraphRoot, "LastPartID", -1)
                Dim lastOutputID As Integer = GetAttribute_Integer(logicGraphRoot, "LastOutputID", 0)
                baslerDoc.LastPartID = lastPartID
                baslerDoc.OutputConnectorTracker.LastBPIUsed = lastOutputID

                baslerDoc.LogicDocumentProtected = [protected]
                baslerDoc.LogicDocumentPassword = password

                'Check device type and file version
                Dim fileProblem As XMLFileValidType = CheckXMLFileStatus(logicFileVersion, fileDevice, showMessages)
                If fileProblem = XMLFileValidType.DeviceError Then
                    graphDoc = CreateBlankDocument(_diagramController)              ' Create a blank logic diagram
                    Return LogicDiagramController.XMLPicFileLoadStatus.Failed
                ElseIf fileProblem = XMLFileValidType.VersionError_NeedsUpdated Then
                    ' The file version needs to be updated
                    ' First get rid of the old file stream object
                    logicFileStream.Close()

                    If Not _diagramController.DeviceRules.UpdateLogicPicFile(fileName, logicFileVersion) Then
                        ' The file could not be updated
                        If showMessages Then MessageBox.Show(MLString.ml_string(482, "Unable to open the logic diagram."), MLString.ml_string(483, "Update Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        graphDoc = CreateBlankDocument(_diagramController)              ' Create a blank logic diagram
                        Return LogicDiagramController.XMLPicFileLoadStatus.UpdateFailed
                    Else
                        ' The file was updated properly, try to load it again
                        ' Open the file
                        logicFileStream = New FileStream(fileName, FileMode.Open)

                        ' Parent node to the start of the document
                        Dim nextLogicDocument As XmlDocument = New XmlDocument()
                        nextLogicDocument.Load(logicFileStream)
                        logicGraphRoot = nextLogicDocument.DocumentElement
                    End If
                ElseIf fileProblem = XMLFileValidType.VersionError_NewIXSATRO Then
                    ' The file version is newer than this version of IXSATRO
                    logicFileStream.Close()
                    If showMessages Then
                        MessageBox.Show(String.Format(MLString.ml_string(530, "The logic diagram was made by a newer version of {0} and can not be opened.  Please contact Vendor Support (www.vendor-support.example) for the new version of {0}."), "IXSATROPlus"))
                    End If
                    graphDoc = CreateBlankDocument(_diagramController)
                    Return LogicDiagramController.XMLPicFileLoadStatus.NewIXSATRONeeded
                End If

                ' Create the links and linksInvisible list so that all links happen after nodes
                Dim invisibleLinks As List(Of GraphLinkType) = New List(Of GraphLinkType)
                Dim standardGraphLinks As List(Of GraphLinkType) = New List(Of GraphLinkType)

                ' Loop through all of the components of the PTI file.  Layers processed as they occur.
                For Each layerNode As XmlNode In logicGraphRoot
                    ' Process information from the file based on what type of object it is (connector, node, or link)
                    If layerNode.NodeType = XmlNodeType.Element Then
                        If layerNode.Name = "Layer" Then
                            ' Check if the layer is one which requires special rendering when displayed. The node load will be deferred until the
                            ' end until all other layers are processed so that all objects which need to be observed already exist in the document.
                            Dim layerID As String = LayerMarker.GenerateLayerIdentifier(GetAttribute_Integer(layerNode, "LayerNumber", -1))
                            If _diagramController.LogicLayers(layerID).IsOutputLayer() Then
                                'queue up output connectors to be loaded at the end
                                layerNodes.Add(layerNode)
                            Else
                                If Not ProcessLayer(layerNode, baslerDoc, invisibleLinks, standardGraphLinks) Then
                                    If showMessages Then
                                        MessageBox.Show(MLString.ml_string(484, "An error occurred while loading the logic graph file."), MLString.ml_string(485, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    End If
                                    graphDoc = CreateBlankDocument(_diagramController)
                                    Return LogicDiagramController.XMLPicFileLoadStatus.Failed
                                End If
                            End If
                        End If
                    End If
                Next

                For Each ocLayer As XmlNode In layerNodes
                    If Not ProcessLayer(ocLayer, baslerDoc, invisibleLinks, standardGraphLinks) Then
                        'error processing layer
                        If showMessages Then MessageBox.Show(MLString.ml_string(484, "An error occurred while loading the logic graph file."), MLString.ml_string(485, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        graphDoc = CreateBlankDocument(_diagramController)
                        Return LogicDiagramController.XMLPicFileLoadStatus.Failed
                    End If
                Next

                If invisibleLinks.Count > 0 Then
                    ' Traverse the invisible links list, connecting any special input links to their original nodes
                    ' Find out if there are any duplicated links, and remove them.
                    ' One such condition might happen if a connector is both observing an output and is a link from another part.
                    CheckForDuplicateLinks(invisibleLinks)
                    InsertLinks(invisibleLinks, GraphLink.GraphLinkType.Invisible, baslerDoc)
                End If

                If standardGraphLinks.Count > 0 Then
                    ' Finally, go through the graph links and insert them into the logic diagram
                    Dim badLinks As List(Of String) = New List(Of String)
                    InsertLinks(standardGraphLinks, GraphLink.GraphLinkType.Standard, baslerDoc, badLinks)
                    If badLinks.Count > 0 Then
                        'bad links in document, let caller know
                        Dim sb As StringBuilder = New StringBuilder()
                        For Each badLink As String In badLinks
                            If sb.Length <> 0 Then sb.Append(ControlChars.NewLine)
                            sb.Append(badLink)
                        Next
                        If showMessages Then
                            Dim errMsg As String = MLString.ml_string(486, "The logic diagram being loaded contained some invalid connections between objects.  The following connections were removed:")
                            MessageBox.Show(String.Format("{0}{1}{1}{2}", errMsg, ControlChars.NewLine, sb.ToString), MLString.ml_string(487, "Load Diagram Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        loadStatus = LogicDiagramController.XMLPicFileLoadStatus.LinkFailures
                    End If
                End If

                ' Load is successful here
                graphDoc = baslerDoc
                Return loadStatus
            Catch ex As Exception
                If showMessages Then
                    MessageBox.Show(MLString.ml_string(484, "An error occurred while loading the logic graph file."), MLString.ml_string(485, "Load Graph Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    graphDoc = CreateBlankDocument(_diagramController)
                End If
                log.Error("An error occurred while loading the logic graph file.")
                log.Error(ex)

                graphDoc = CreateBlankDocument(_diagramController)
                Return LogicDiagramController.XMLPicFileLoadStatus.Failed
            Finally
                If logicFileStream IsNot Nothing Then
                    logicFileStream.Close()
                    logicFileStream.Dispose()
                End If
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Creates a blank logic document.
    ''' </summary>
    ''' <param name="diagramController">Reference to the LogicDiagramController object.</param>
    ''' <returns>A new logic document.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBlankDocument(ByVal diagramController As LogicDiagramController) As BaslerGoDocument
        ' Setup the boolean object
        Dim lockStatus As Boolean = False
        If diagramController.GraphDoc IsNot Nothing Then
            lockStatus = diagramController.GraphDoc.LogicDocumentShowLockStatus
        End If

        Dim baslerDoc As BaslerGoDocument = New BaslerGoDocument(diagramController)        ' Create a new document

        diagramController.LogicLayers.InitLogicDocumentLayers(baslerDoc)

        ' Hold the current lock status of existing document so that it can be applied after loading the file
        baslerDoc.LogicDocumentShowLockStatus = lockStatus

        Return baslerDoc
    End Function

    ''' <summary>
    ''' Returns the value of a Boolean attribute (Default = False)
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="attributeName"></param>
    ''' <param name="errorData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAttribute_Boolean(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Boolean) As Boolean
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute Is Nothing Then
            Return errorData
        Else
            Return CBool(attribute.Value)
        End If
    End Function

    ''' <summary>
    ''' Returns the value of an Integer attribute
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="attributeName"></param>
    ''' <param name="errorData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAttribute_Integer(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Integer) As Integer
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute Is Nothing Then
            Return errorData
        Else
            Return XmlConvert.ToInt32(attribute.Value)
        End If
    End Function

    ''' <summary>
    ''' Returns the value of a Single attribute
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="attributeName"></param>
    ''' <param name="errorData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAttribute_Single(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As Single) As Single
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute Is Nothing Then
            Return errorData
        Else
            Return XmlConvert.ToSingle(attribute.Value)
        End If
    End Function

    ''' <summary>
    ''' Returns the value of a String attribute
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="attributeName"></param>
    ''' <param name="errorData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAttribute_String(ByVal node As XmlNode, ByVal attributeName As String, ByVal errorData As String) As String
        Dim attribute As XmlAttribute

        attribute = node.Attributes(attributeName)

        If attribute Is Nothing Then
            Return errorData
        Else
            Return attribute.Value
        End If
    End Function

    ''' <summary>
    ''' Stores the document in an XML file.  Submodule for the LogicDiagramController class.
    ''' </summary>
    ''' <param name="fileName">The name of the file to store the logic graph in.</param>
    ''' <param name="plcVerification">Whether or not to verify against the PLC.</param>
    ''' <param name="testMode">True if storing in test mode. False if not.</param>
    ''' <remarks></remarks>
    Public Sub Store(ByVal fileName As String, ByVal plcVerification As String, Optional ByVal testMode As Boolean = False)
        Try
            ' Open file for writing
            Using FileStream As FileStream = New FileStream(fileName, FileMode.Create)
                ' Create the XMLTextWriter using the file stream
                Using writer As XmlTextWriter = New XmlTextWriter(FileStream, Nothing)
                    ' Set the writer options
                    writer.Formatting = Formatting.Indented

                    ' Create the root element for the document
                    writer.WriteStartElement("LogicGraph")

                    ' Write the LogicGraph attributes
                    writer.WriteAttributeString("Device", String.Format("{0} Logic", _diagramController.DeviceRules.DeviceName))
                    writer.WriteAttributeString("Version", _diagramController.DeviceRules.LogicXMLFileVersion)
                    writer.WriteAttributeString("Protected", XmlConvert.ToString(_diagramController.GraphDoc.LogicDocumentProtected))
                    writer.WriteAttributeString("Password", _diagramController.GraphDoc.LogicDocumentPassword)
                    writer.WriteAttributeString("PLCVerification", plcVerification)
                    writer.WriteAttributeString("LastPartID", XmlConvert.ToString(_diagramController.GraphDoc.LastPartID))
                    writer.WriteAttributeString("LastOutputID", XmlConvert.ToString(_diagramController.GraphDoc.OutputConnectorTracker.LastBPIUsed))

                    ' Loop through all layers in go doc
                    For Each layer As GoLayer In _diagramController.GraphDoc.Layers
                        ' Write the layer start tag
                        writer.WriteStartElement("Layer")
                        Dim currentLayer As LayerMarker = _diagramController.LogicLayers(layer.Identifier.ToString)
                        With currentLayer
                            ' Write the layer attributes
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

                        ' Save all the objects on the current layer, links or nodes
                        If currentLayer.IsLinksLayer Then
                            StoreAllLinksIn(layer, writer, testMode)
                        Else
                            StoreAllNodesIn(layer, writer, testMode)
                        End If

                        ' End the layer tag
                        writer.WriteEndElement()
                    Next

                    ' End the LogicGraph tag
                    writer.WriteEndElement()

                    ' Close the writer
                    writer.Close()
                End Using

                FileStream.Close()
            End Using

            ' Set the modified flag to false now
            Dim oldSkipsUndoManager As Boolean = _diagramController.GraphDoc.SkipsUndoManager

            _diagramController.GraphDoc.SkipsUndoManager = True
            _diagramController.GraphDoc.IsModified = False      'reset modified flag when document is saved
            _diagramController.GraphDoc.SkipsUndoManager = oldSkipsUndoManager
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Private Methods"
    Private Sub CheckForDuplicateLinks(ByVal links As List(Of GraphLinkType))
        Dim linkList As List(Of String) = New List(Of String)
        Dim removeList As List(Of Integer) = New List(Of Integer)

        ' Loop through the list of links and save a unique identifier to retrieve when adding to the graph document
        For i As Integer = 0 To links.Count - 1
            Dim [from] As Integer = GetAttribute_Integer(links.Item(i).nodeData, "From", -1)
            Dim [to] As Integer = GetAttribute_Integer(links.Item(i).nodeData, "To", -1)

            Dim key As String = String.Format("{0}-{1}", [from], [to])
            If linkList.Contains(key) Then
                ' This is a duplicate link, remove it
                removeList.Add(i)
            Else
                linkList.Add(key)
            End If
        Next

        If removeList.Count > 0 Then
            For i As Integer = removeList.Count - 1 To 0 Step -1
                links.RemoveAt(removeList.Item(i))
            Next
        End If
    End Sub

    Private Function CheckXMLFileStatus(ByVal logicFileVersion As String, ByVal logicFileDevice As String, ByVal showMessageBoxes As Boolean) As XMLFileValidType
        Dim fileTracker As XMLFileValidType = XMLFileValidType.Valid

        ' Check for any device discrepancies
        If Not logicFileDevice = String.Format("{0} Logic", _diagramController.DeviceRules.DeviceName) OrElse _
           Not logicFileVersion = _diagramController.DeviceRules.LogicXMLFileVersion Then

            ' Check the device
            If Not logicFileDevice = _diagramController.DeviceRules.DeviceName & " Logic" Then
                ' Not the right product
                Dim lfd As String() = logicFileDevice.Split(Chr(32))
                If showMessageBoxes Then
                    MessageBox.Show(String.Format(MLString.ml_string(488, "The logic file you are attempting to load is for a {0} device."), lfd(0)), MLString.ml_string(489, "Device Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                fileTracker = XMLFileValidType.DeviceError

            ElseIf Not logicFileVersion = _diagramController.DeviceRules.LogicXMLFileVersion Then
                ' Product is correct, but invalid file version

                ' Determine which file version is needed
                Dim temp() As Char = "=".ToCharArray()
                Dim lfv() As String
                Dim lv() As String
                lfv = logicFileVersion.Split(temp)
                lv = _diagramController.DeviceRules.LogicXMLFileVersion.Split(temp)

                Dim filever As Integer = CInt(lfv(1))
                Dim devver As Integer = CInt(lv(1))

                Dim fileCode As XMLFileValidType
                If filever > devver Then
                    ' The file is of a newer revision
                    fileCode = XMLFileValidType.VersionError_NewIXSATRO
                Else
                    ' The file needs an update
                    fileCode = XMLFileValidType.VersionError_NeedsUpdated
                End If

                fileTracker = fileCode
            End If
        End If

        Return fileTracker
    End Function

    Private Function CreateLogicNode(ByVal graphDoc As BaslerGoDocument, ByVal logicElements As LogicElements,
        ByVal logicVariables As DeviceLogicVariables, ByVal logicComponents As DeviceData.LogicComponents,
        ByVal childItem As XmlNode, ByVal nodeType As LogicComponentMnemonics) As GoObject

        Dim tempLogic As GoObject = Nothing
        ' Determine the node type and call the appropriate node load function

        Select Case nodeType
            Case LogicComponentMnemonics._61850HardwareOutput
                tempLogic = New HardwareOutput(childItem, logicVariables, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics._61850Input
                tempLogic = New _61850Input(childItem, logicVariables)
            Case LogicComponentMnemonics._61850Output
                tempLogic = New _61850Output(childItem, logicVariables)
            Case LogicComponentMnemonics._61850OutputConnector
                tempLogic = New _61850OutputConnector(childItem, logicVariables)
            Case LogicComponentMnemonics.Alarm
                tempLogic = New Alarm(childItem, logicVariables)
            Case LogicComponentMnemonics.AndGate
                tempLogic = New AndGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.CommentBlock
                tempLogic = New CommentBlock(childItem)
            Case LogicComponentMnemonics.Counter
                tempLogic = New Counter(childItem)
            Case LogicComponentMnemonics.CtrlRelayInput
                tempLogic = New CtrlRelayInput(childItem, logicVariables)
            Case LogicComponentMnemonics.CtrlRelayOutput
                tempLogic = New CtrlRelayOutput(childItem, logicVariables)
            Case LogicComponentMnemonics.DropOutTimer
                If logicComponents.CurrentLogicTimerTitleVersion = LogicTimerTitleVersion.DeviceVersion2 Then
                    tempLogic = New DropoutTimer2(childItem)
                Else
                    tempLogic = New DropoutTimer(childItem)
                End If
            Case LogicComponentMnemonics.FallingEdge
                tempLogic = New FallingEdge(childItem)
            Case LogicComponentMnemonics.FixedZero, LogicComponentMnemonics.FixedOne
                tempLogic = New FixedInput(childItem, logicVariables)
            Case LogicComponentMnemonics.HardwareOrGate
                tempLogic = New HardwareOrGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.LCRHardwareOutput
                tempLogic = New HardwareOutput(childItem, logicVariables, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.LCROutputConnector
                tempLogic = New CtrlRelayOutputConnector(childItem, logicVariables)
            Case LogicComponentMnemonics.NotGate
                tempLogic = New NotGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.OffPageInput
                tempLogic = New OffPageInput(childItem)
            Case LogicComponentMnemonics.OffPageOutput
                tempLogic = New OffPageOutput(childItem)
            Case LogicComponentMnemonics.OrGate
                tempLogic = New OrGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.NAndGate
                tempLogic = New NAndGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.NOrGate
                tempLogic = New NOrGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.PhysicalHardwareOutput
                tempLogic = New HardwareOutput(childItem, logicVariables, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.PhysicalInput
                tempLogic = New PhysicalInput(childItem, logicVariables)
            Case LogicComponentMnemonics.PhysicalOutput
                tempLogic = New PhysicalOutput(childItem, logicVariables)
            Case LogicComponentMnemonics.PhysicalOutputConnector
                tempLogic = New PhysicalOutputConnector(childItem, logicVariables)
            Case LogicComponentMnemonics.PickupTimer
                If logicComponents.CurrentLogicTimerTitleVersion = LogicTimerTitleVersion.DeviceVersion2 Then
                    tempLogic = New PickupTimer2(childItem)
                Else
                    tempLogic = New PickupTimer(childItem)
                End If
            Case LogicComponentMnemonics.PowerUpInitialize
                tempLogic = New PowerUpInitialize(childItem, logicVariables)
            Case LogicComponentMnemonics.PreAlarm
                tempLogic = New PreAlarm(childItem, logicVariables)
            Case LogicComponentMnemonics.RemoteHardwareOutput
                tempLogic = New HardwareOutput(childItem, logicVariables, graphDoc.HardwareOutputs)
            Case LogicComponentMnemonics.RemoteInput
                tempLogic = New RemoteInput(childItem, logicVariables)
            Case LogicComponentMnemonics.RemoteOutput
                tempLogic = New RemoteOutput(childItem, logicVariables)
            Case LogicComponentMnemonics.RemoteOutputConnector
                tempLogic = New RemoteOutputConnector(childItem, logicVariables)
            Case LogicComponentMnemonics.ResetPriorityLatch
                tempLogic = New ResetPriorityLatch(childItem)
            Case LogicComponentMnemonics.RisingEdge
                tempLogic = New RisingEdge(childItem)
            Case LogicComponentMnemonics.SenderFail
                tempLogic = New SenderFail(childItem, logicVariables)
            Case LogicComponentMnemonics.SetGroupChange
                tempLogic = New Basler.IXSATRO.LogicLibrary2.LogicInOuts.SettingGroupChange(childItem, logicVariables)
            Case LogicComponentMnemonics.SetPriorityLatch
                tempLogic = New SetPriorityLatch(childItem)
            Case LogicComponentMnemonics.StatusInput
                tempLogic = New StatusInput(childItem, logicVariables)
            Case LogicComponentMnemonics.Target
                tempLogic = New Target(childItem, logicVariables)
            Case LogicComponentMnemonics.ToggleLatch
                tempLogic = New ToggleLatch(childItem)
            Case LogicComponentMnemonics.VirtualInput
                tempLogic = New VirtualInput(childItem, logicVariables)
            Case LogicComponentMnemonics.XNOrGate
                tempLogic = New XNorGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.XOrGate
                tempLogic = New XOrGate(childItem, _diagramController.LogicSymbolType)
            Case LogicComponentMnemonics.FunctionBlock
                Dim elementName As String = GetAttribute_String(childItem, "ElementName", "ERROR")
                Dim elementVer As Integer = GetAttribute_Integer(childItem, "Ver", -1)
                Try
                    tempLogic = New LogicFunctionBlock(logicElements.Item(elementName, elementVer).LogicElementData, childItem)
                Catch ex As Exception
                    MsgBox(String.Format(MLString.ml_string(492, "Error Loading Logic Element - {0}"), elementName))
                End Try
            Case Else
                MsgBox("Node Type does not exist.", MsgBoxStyle.Critical)
        End Select

        Return tempLogic
    End Function

    Private Function GetBadLinksDetails(fromPartID As Integer, toPartID As Integer, layerName As String, graphDoc As BaslerGoDocument) As String
        Dim fromPart As IGoIdentifiablePart = graphDoc.FindPart(fromPartID)
        Dim toPart As IGoIdentifiablePart = graphDoc.FindPart(toPartID)

        Dim fromPointName As String = MLString.ml_string(490, "From Part NA")
        Dim toPointName As String = MLString.ml_string(491, "To Part NA")

        If fromPart IsNot Nothing AndAlso TypeOf fromPart Is GoPort Then
            fromPointName = DirectCast(DirectCast(fromPart, GoPort).Node, BaslerGoNode).UserPointName
        Else
            log.WarnFormat("From Part with partID '{0}' was not found in diagram", fromPartID)
        End If
        If toPart IsNot Nothing AndAlso TypeOf toPart Is GoPort Then
            toPointName = DirectCast(DirectCast(toPart, GoPort).Node, BaslerGoNode).UserPointName
        Else
            log.WarnFormat("To Part with partID '{0}' was not found in diagram", toPartID)
        End If

        Return String.Format(MLString.ml_string(493, "{0} to {1} on page '{2}'"), fromPointName, toPointName, layerName)
    End Function

    Private Sub InsertLink(ByVal node As XmlNode, ByVal linkType As GraphLink.GraphLinkType, ByVal graphDoc As BaslerGoDocument, ByVal layer As LayerMarker, Optional ByVal badlinks As List(Of String) = Nothing)
        ' Get the locked status before creating the node.
        Dim locked As Boolean = GetAttribute_Boolean(node, "Locked", False)

        ' Create the new graph link
        Dim newLink As GraphLink = New GraphLink(linkType, locked)
        newLink.PartID = GetAttribute_Integer(node, "PartID", -1)

        ' Setup the link
        Dim fromID As Integer = GetAttribute_Integer(node, "From", -1)
        Dim toID As Integer = GetAttribute_Integer(node, "To", -1)

        ' Adjust the points
        Dim numPoints As Integer = GetAttribute_Integer(node, "Points", -1)
        Dim points(numPoints - 1) As PointF

        For i As Integer = 0 To numPoints - 1
            Dim xVal As Single = GetAttribute_Single(node, String.Format("X{0}", i), -1)
            Dim yVal As Single = GetAttribute_Single(node, String.Format("Y{0}", i), -1)
            points(i) = New PointF(DiagramScaler.GetScaledValue(xVal), DiagramScaler.GetScaledValue(yVal))
        Next i
        Dim gs As GoStroke = CType(newLink.RealLink, GoStroke)
        gs.SetPoints(points)

        ' Attempt to create the link
        ' Set up the link
        If newLink.SetupLink(graphDoc, fromID, toID) Then
            ' Add the link
            graphDoc.Add(newLink)

            If graphDoc.TestMode Then
                newLink.RefreshTestInfo(False)
            End If

            ' Check to see if this link is a single-connector link.
            ' If so, decipher the link such that graphics do not get disconnected.
            If linkType = GraphLink.GraphLinkType.Connector _
            AndAlso (TypeOf newLink.ToNode Is HardwareOutput _
            And TypeOf newLink.FromNode Is LogicInOutsBase) Then

                Dim hardellip As HardwareOutput = CType(newLink.ToNode, HardwareOutput)
                Dim OutputPointName As String = hardellip.PointName

                ' Get the part ID and save it.
                graphDoc.HardwareOutputs(OutputPointName).SingleConnectorLinkPartID = newLink.PartID
                newLink.IsSingleConnectorLink = True
                newLink.OutputPointName = OutputPointName
            End If

            ' Set up the graph link for the bean counter
            graphDoc.BeanCounter.AddLink(newLink, layer.Name)

            ' Set up the link connections for the bean counter
            If linkType <> GraphLink.GraphLinkType.Invisible Then
                graphDoc.BeanCounter.AddLinkConnection(DirectCast(newLink.FromPort, OutputPort), layer.Name)
                graphDoc.BeanCounter.AddLinkConnection(DirectCast(newLink.ToPort, InputPort), layer.Name)
            End If
        Else
            If badlinks Is Nothing Then
                MsgBox(String.Format(MLString.ml_string(494, "Link {0} could not be connected, so it was removed."), newLink.PartID.ToString))
            Else
                Dim displayName As String
                If layer.UseDefaultDisplayName Then
                    displayName = layer.DisplayName
                Else
                    displayName = layer.UserDisplayName
                End If
                badlinks.Add(String.Format("{0}) {1}", (badlinks.Count + 1), GetBadLinksDetails(fromID, toID, displayName, graphDoc)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Helper to insert links, invisible links need to be processed after other links to fix
    ''' issues when nodes are return links.
    ''' </summary>
    ''' <param name="links"></param>
    ''' <param name="linkType"></param>
    ''' <param name="graphDoc"></param>
    ''' <param name="badLinks">Array in which any bad links are put</param>
    ''' <remarks></remarks>
    Private Sub InsertLinks(ByVal links As List(Of GraphLinkType), ByVal linkType As GraphLink.GraphLinkType, ByVal graphDoc As BaslerGoDocument, Optional ByVal badLinks As List(Of String) = Nothing)
        Dim layerNumber As Integer = -1
        Dim layerID As String = String.Empty

        For Each link As GraphLinkType In links
            ' Load the links
            If link.LayerNumber <> layerNumber Then
                SetupLayer(link.LayerNumber, True, graphDoc)

                layerID = LayerMarker.GenerateLayerIdentifier(link.LayerNumber - 1)
            End If

            ' Attach the links to nodes on the same level
            InsertLink(link.nodeData, linkType, graphDoc, _diagramController.LogicLayers(layerID), badLinks)
        Next
    End Sub

    ''' <summary>
    ''' Loads a links layer from the XML file.
    ''' </summary>
    ''' <param name="layerNode">The node representing the layer in the XML tree.</param>
    ''' <param name="layerNumber">The layer number for the links layer.</param>
    ''' <param name="graphDoc">The graph document to load the layer into.</param>
    ''' <param name="invisibleLinks">The array of invisible links that lay underneath known objects (i.e. output connectors).</param>
    ''' <param name="standardGraphLinks">The array of standard graph links.</param>
    ''' <param name="layer">The layer object associated with the links that need to be added.</param>
    ''' <remarks></remarks>
    Private Sub LoadLinksLayer(ByVal layerNode As XmlNode, ByVal layerNumber As Integer, ByVal graphDoc As BaslerGoDocument, ByVal invisibleLinks As List(Of GraphLinkType), ByVal standardGraphLinks As List(Of GraphLinkType), ByVal layer As LayerMarker)
        ' Loop through the links
        Dim node As XmlNode
        For Each node In layerNode
            If node.Name = "Link" Then
                ' Insert the link into the document
                Dim linkType As GraphLink.GraphLinkType = CType(GetAttribute_Integer(node, "Type", -1), GraphLink.GraphLinkType)

                If linkType = GraphLink.GraphLinkType.Invisible Then
                    Dim tempLink As GraphLinkType = New GraphLinkType
                    tempLink.LayerNumber = layerNumber
                    tempLink.nodeData = CType(node.Clone, XmlNode)
                    invisibleLinks.Add(tempLink)
                ElseIf linkType = GraphLink.GraphLinkType.Standard Then
                    Dim tempLink As GraphLinkType = New GraphLinkType
                    tempLink.LayerNumber = layerNumber
                    tempLink.nodeData = CType(node.Clone, XmlNode)
                    standardGraphLinks.Add(tempLink)
                Else
                    ' Process an output or connector link
                    InsertLink(node, linkType, graphDoc, layer, Nothing)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Helper function to handle loading a logic node layer.
    ''' </summary>
    ''' <param name="layerRoot">The root of the layer.</param>
    ''' <param name="graphDoc">The graph document.</param>
    ''' <param name="layerMarker">The layer marker.</param>
    ''' <remarks>Auto logic fixed inputs whose observed object is not yet present are collected and
    ''' attached to their observed object after all other nodes of the layer have been created.</remarks>
    Private Sub LoadNodeLayer(ByVal layerRoot As XmlNode, ByVal graphDoc As BaslerGoDocument, ByVal layerMarker As LayerMarker)
        Dim nodeAttr As XmlAttribute
        Dim autoFixedInputList As List(Of AutoFixedInput) = Nothing
        Dim temp As String = GetAttribute_String(layerRoot, "UserName", "**DEFAULT**")
        If temp = "**DEFAULT**" Then
            ' This is a built in layer
            layerMarker.UseDefaultDisplayName = True
            layerMarker.UserDisplayName = ""
        Else
            layerMarker.UseDefaultDisplayName = False
            layerMarker.UserDisplayName = temp
        End If
        For Each node As XmlNode In layerRoot
            ' Loop through and create all of the nodes
            If node.Name = "Node" Then
                ' Get the node attribute and determine what type it is by the Type attribute.  The type
                ' is an integer, which corresponds with the LogicComponentMnemonics enumeration.
                nodeAttr = node.Attributes("Type")

                If nodeAttr IsNot Nothing Then
                    Dim nodeType As LogicComponentMnemonics = CType(XmlConvert.ToInt32(nodeAttr.Value), LogicComponentMnemonics)

                    ' Create the logic node
                    Dim newItem As GoObject = CreateLogicNode(graphDoc, _diagramController.DeviceData.LogicElements, _diagramController.DeviceData.DeviceLogicVariables, _diagramController.DeviceData.LogicComponents, node, nodeType)

                    ' Add it to the graph document
                    If newItem IsNot Nothing Then
                        'beginfix NEW-3351
                        If TypeOf newItem Is IOutputConnectorInfo Then
                            Dim oci As IOutputConnectorInfo = DirectCast(newItem, IOutputConnectorInfo)
                            Dim ho As HardwareOutputTracker.HardwareOutputData = graphDoc.HardwareOutputs(oci.PointName)
                            If ho.OutputConnectors.Contains(oci.OutputID) Then
                                Dim oc As OutputConnector = ho.OutputConnectors(oci.OutputID)
                                Dim partObserved As GoObject = DirectCast(graphDoc.FindPart(oc.ObservedOutputPartID), GoObject)
                                LogicHelpers.AddObserverObject(graphDoc, partObserved, newItem)
                            Else
                                newItem = Nothing
                            End If
                        ElseIf TypeOf newItem Is FixedInput Then
                            Dim fi As FixedInput = DirectCast(newItem, FixedInput)
                            If fi.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse fi.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                                Dim observedPartId As Integer = GetAttribute_Integer(node, "ObservedPartID", -1)
                                Dim observedPart As GoNode = DirectCast(graphDoc.FindPart(observedPartId), GoNode)
                                If observedPart Is Nothing Then
                                    If autoFixedInputList Is Nothing Then
                                        autoFixedInputList = New List(Of AutoFixedInput)
                                    End If
                                    Dim afi As AutoFixedInput = New AutoFixedInput
                                    afi.FixedInput = fi
                                    afi.ObservedPartID = observedPartId
                                    autoFixedInputList.Add(afi)
                                Else
                                    LogicHelpers.AddObserverObject(graphDoc, observedPart, newItem)
                                End If
                            Else
                                graphDoc.Add(newItem)
                                If graphDoc.TestMode AndAlso TypeOf newItem Is IGoObjectRefresh Then
                                    DirectCast(newItem, IGoObjectRefresh).RefreshTestInfo(False)
                                End If
                            End If
                        Else
                            graphDoc.Add(newItem)
                            If graphDoc.TestMode AndAlso TypeOf newItem Is IGoObjectRefresh Then
                                DirectCast(newItem, IGoObjectRefresh).RefreshTestInfo(False)
                            End If
                        End If
                        'end fix NEW-3351
                        If newItem IsNot Nothing Then
                            ' Add it to the graph document bean counter
                            graphDoc.BeanCounter.AddNode(newItem, layerMarker.Name)

                            If TypeOf newItem Is IObjectEnabledStatus Then
                                ' If the newly added object is a special input add it to the count of disabled objects on the
                                ' current layer if it is disabled
                                Dim so As IObjectEnabledStatus = DirectCast(newItem, IObjectEnabledStatus)
                                If so.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled Or _
                                        so.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or _
                                        so.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                    graphDoc.BeanCounter.AddInvalidLogicObject(layerMarker.Name)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        If autoFixedInputList IsNot Nothing AndAlso autoFixedInputList.Count > 0 Then
            'beginfix NEW-3351
            For Each afi As AutoFixedInput In autoFixedInputList
                Dim observedNode As GoNode = DirectCast(graphDoc.FindPart(afi.ObservedPartID), GoNode)
                LogicHelpers.AddObserverObject(graphDoc, observedNode, afi.FixedInput)
                ' Add it to the graph document bean counter
                graphDoc.BeanCounter.AddNode(afi.FixedInput, layerMarker.Name)
                If TypeOf afi.FixedInput Is IObjectEnabledStatus Then
                    ' If the newly added object is a special input add it to the count of disabled objects on the
                    ' current layer if it is disabled
                    Dim so As IObjectEnabledStatus = afi.FixedInput
                    If so.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled Or _
                            so.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or _
                            so.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                        graphDoc.BeanCounter.AddInvalidLogicObject(layerMarker.Name)
                    End If
                End If
            Next
            'end fix NEW-3351
        End If
    End Sub

    Private Function ProcessLayer(node As XmlNode, graphDoc As BaslerGoDocument, invisibleLinks As List(Of GraphLinkType), standardGraphLinks As List(Of GraphLinkType)) As Boolean
        Dim layerSuccess As Boolean = False

        ' Get the layer number attributes
        Dim layerNum As Integer = GetAttribute_Integer(node, "LayerNumber", -1)
        ' Get the layer name attribute
        Dim layerName As String = GetAttribute_String(node, "LayerName", "*ERROR*")
        ' Get whether or not the layer is a links layer.
        Dim linksLayer As Boolean = GetAttribute_Boolean(node, "LinksLayer", False)

        ' Get the layerID
        Dim layerID As String = LayerMarker.GenerateLayerIdentifier(layerNum)

        If _diagramController.LogicLayers(layerID).Name = layerName Then
            ' If the layer exists and has the same name as the layer from the file, continue loading
            If SetupLayer(layerNum, linksLayer, graphDoc) Then
                If linksLayer Then
                    Dim layerID2 As String = LayerMarker.GenerateLayerIdentifier(layerNum - 1)
                    ' Process the links as possible layers, as soon as they are encountered.
                    LoadLinksLayer(node, layerNum, graphDoc, invisibleLinks, standardGraphLinks, _diagramController.LogicLayers(layerID2))
                Else
                    ' Process the nodes if not links layer
                    LoadNodeLayer(node, graphDoc, _diagramController.LogicLayers(layerID))
                End If
                layerSuccess = True
            End If
        End If

        Return layerSuccess

    End Function

    Private Function SetupLayer(ByVal layerNumber As Integer, ByVal linksLayer As Boolean, ByVal graphDoc As BaslerGoDocument) As Boolean
        ' Set the layer and return true if it is found, false otherwise.
        Dim found As Boolean = False

        ' Set the layer
        Dim layerID As String = LayerMarker.GenerateLayerIdentifier(layerNumber)

        ' Find the layer in the document
        Dim layer As GoLayer = graphDoc.Layers.Find(layerID)

        If layer IsNot Nothing Then
            If linksLayer Then
                ' This is a links layer, set the logic links layer
                graphDoc.LinksLayer = layer

                ' Now also set the layer below it as the default if the layer below it exists
                If graphDoc.DefaultLayer.Identifier.ToString = LayerMarker.GenerateLayerIdentifier(layerNumber - 1) Then
                    found = True
                Else
                    ' Test for the layer below
                    If SetupLayer(layerNumber - 1, False, graphDoc) Then
                        found = True
                    End If
                End If
            Else
                ' This is a logic layer, set the default layer
                _diagramController.LogicLayers.ActiveLayer = layerID
                graphDoc.DefaultLayer = layer
                found = True
            End If
        End If

        Return found
    End Function

    ''' <summary>
    ''' Stores all links in a layer to the xml file.
    ''' </summary>
    ''' <param name="ThisLayer">The layer to save.</param>
    ''' <param name="writer">The xmltextwriter.</param>
    ''' <param name="testMode">Whether or not the file is being stored in test mode.</param>
    ''' <remarks></remarks>
    Private Shared Sub StoreAllLinksIn(ByVal ThisLayer As GoLayer, ByVal writer As XmlTextWriter, ByVal testMode As Boolean)
        For Each go As GoObject In ThisLayer
            If TypeOf go Is IXMLSaveState Then
                CType(go, IXMLSaveState).SaveObjectState(writer, testMode)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores all nodes in a layer to the xml file.
    ''' </summary>
    ''' <param name="ThisLayer">The layer to save.</param>
    ''' <param name="writer">The xmltextwriter.</param>
    ''' <param name="testMode">Whether or not the file is being stored in test mode.</param>
    ''' <remarks></remarks>
    Private Shared Sub StoreAllNodesIn(ByVal ThisLayer As GoLayer, ByVal writer As XmlTextWriter, ByVal testMode As Boolean)
        For Each go As GoObject In ThisLayer
            If TypeOf go Is IXMLSaveState Then
                CType(go, IXMLSaveState).SaveObjectState(writer, testMode)
            Else
                MsgBox(String.Format("Object '{0}' does not support IXMLSaveState.", go.GetType.ToString))
            End If
        Next
    End Sub
#End Region

    Private Structure AutoFixedInput
        Public FixedInput As FixedInput
        Public ObservedPartID As Integer
    End Structure
End Class
#End Region
