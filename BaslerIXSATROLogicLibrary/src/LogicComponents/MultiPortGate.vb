Imports Northwoods.Go
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicComponents

    ''' <summary>
    ''' Base class for all Logic Gates and the OR/NOR Timers.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public MustInherit Class MultiPortGate : Inherits BaslerGoNode : Implements IMultiPortGate

        ''' <summary>
        ''' Ports are 9 by 9. RepositionPorts later shrinks the height of input ports as their
        ''' number grows, but the width always stays at this value.
        ''' </summary>
        Protected Const PORTWIDTH As Single = 9
        Protected Const PORTHEIGHT As Single = 9

        ''' <summary>
        ''' Holds the child name of each input port, in order. RepositionPorts and
        ''' CheckForUnLinkedInputPorts find each port through FindChild on these names, so every
        ''' entry must name a port already added as a child. It is Nothing until SetupPortCollection
        ''' runs.
        ''' </summary>
        Protected _inputPorts As LogicPortCollection

        Public ReadOnly Property InputPorts() As LogicPortCollection
            Get
                Return _inputPorts
            End Get
        End Property

        Private _maxInputLimit As Integer
        Public Property MaxInputLimit() As Integer Implements IMultiPortGate.MaxInputLimit
            ' get/set the max number of inputs
            Get
                Return _maxInputLimit
            End Get
            Set(ByVal value As Integer)
                _maxInputLimit = value
            End Set
        End Property

        ''' <summary>
        ''' RestoreAllPorts and MakeAutoLinkingPort place ports from this value, so it must be set
        ''' before either runs. Left at 0, a restored output port would sit at Top - 4.5.
        ''' </summary>
        Private _shapeHeight As Integer
        Public Property ShapeHeight() As Integer
            ' holder for the shape height from derived form
            Get
                Return _shapeHeight
            End Get
            Set(ByVal value As Integer)
                _shapeHeight = value
            End Set
        End Property


        ''' <summary>
        ''' Add Input Port to Gate 
        ''' </summary>
        ''' <param name="newPort"></param>
        ''' <remarks></remarks>
        Public Sub AddInputPort(ByVal newPort As InputPort, ByVal shapeHeight As Integer)
            Dim newName As String
            Dim newPortIndex As Integer
            Dim useLeft As Single

            ' if no existing input ports, put the new one on the original port x position
            ' otherwise put it on top of the port below
            If _inputPorts.Count = 0 Then
                ' Only the first port is placed one port width left of the node. Once it is added,
                ' the node's Left includes it, so later ports placed at Left line up with the
                ' first.
                useLeft = Left - PORTWIDTH
            Else
                useLeft = Left
            End If

            newPort.Bounds = New RectangleF(useLeft, Top, PORTWIDTH, PORTHEIGHT)

            ' Get the next port child name from the port collection and name the port
            newName = Me.InputPorts.GetNextChildName
            newPort.InputChildName = newName

            ' The port copies the gate's PartID as it is at this moment.
            newPort.IsMultiPortGateInput = True
            newPort.MultiPortGatePartID = Me.PartID

            ' Layer is Nothing until the node is in a document, so a port added before then gets
            ' no layer identifier.
            If Not Layer Is Nothing Then
                newPort.LayerIdentifier = Layer.Identifier.ToString
            End If

            ' Adding a port to our node automatically creates a link to it
            ' Coded here to emphasize that - this was referred to as PortToHost in VB6.
            Me.Add(newPort)
            ' The name must be registered before RepositionPorts runs, because RepositionPorts
            ' looks the port up by this name. The index returned below is the one handed to the
            ' Changed event.
            AddChildName(newName, newPort)
            ' New input port object doesn't exist to reference - input port name spot should be blank
            newPortIndex = Me.InputPorts.Add(newName)

            ' Throw an event to force our CRecalc to have us refresh our port collection
            Me.Changed(BaslerSubHints.LogicGateInputAdded, 0, Nothing, Nothing, newPortIndex, newPort, Nothing)

            ' Reposition all the ports so they are spread evenly
            Me.RepositionPorts(shapeHeight)

        End Sub

        ''' <summary>
        ''' Builds the port but does not add it; the caller passes the result to AddInputPort.
        ''' IsValidFrom = False means links cannot start from this port. RepositionPorts replaces
        ''' the "Multi-Input" marker name with "Input0", "Input1" and so on.
        ''' </summary>
        Public Function CreateInputPort(ByVal portMarker As InputPortMarker) As InputPort

            Dim newPort As New InputPort(True, False)

            portMarker.Name = "Multi-Input"

            newPort.Style = GoPortStyle.Rectangle
            newPort.Brush = Brushes.Black
            newPort.IsValidFrom = False
            newPort.UserObject = portMarker

            Return newPort
        End Function

        ''' <summary>
        ''' Must run before AddInputPort, RepositionPorts, RestoreAllPorts or
        ''' CheckForUnLinkedInputPorts, which all use _inputPorts without a Nothing check.
        ''' </summary>
        Private ReadOnly Property InputPortCount As Integer Implements IMultiPortGate.InputPortCount
            Get
                Return If(_inputPorts Is Nothing, -1, _inputPorts.Count)
            End Get
        End Property

        Private ReadOnly Property LockedGate As Boolean Implements IMultiPortGate.IsLocked
            Get
                Return IsLocked
            End Get
        End Property

        ''' <summary>
        ''' The input port an AutoLinkingPort hands a new link to: a multi-input port added below
        ''' the others.
        ''' </summary>
        Private Function AddMultiInputPort() As Northwoods.Go.GoPort Implements IMultiPortGate.AddMultiInputPort
            Dim newInputPort As InputPort = CreateInputPort(New InputPortMarker())
            AddInputPort(newInputPort, ShapeHeight)
            Return newInputPort
        End Function

        Protected Sub SetupPortCollection()
            ' This sub & the "InputPorts" property from the Gate has been moved out to the
            ' MultiPortGate base class, because the New object inherits this Gates old version
            ' and the Timer clone object doesn't use that intermediate base class.
            _inputPorts = New LogicPortCollection()
        End Sub

        ''' <summary>
        ''' Returns True at the first input port with no links. With no input ports it returns
        ''' False.
        ''' </summary>
        Protected Function CheckForUnLinkedInputPorts() As Boolean

            Dim tempPort As GoPort
            Dim index As Integer = 0

            For index = 0 To Me._inputPorts.Count - 1
                tempPort = Me.FindChild(Me._inputPorts.Item(index).InputChildName)
                If tempPort.LinksCount = 0 Then
                    ' Found an unlinked input port
                    Return True
                End If
            Next index

            ' Didn't find any unlinked input port
            Return False

        End Function

        Protected Sub MakeAutoLinkingPort(Optional ByVal partID As Integer = -1)

            Dim newPort As GoPort

            newPort = CreateAutoLinkingPort()
            ' Initial auto-link port size & position
            newPort.Center = New PointF(Width / 3, _shapeHeight / 2)
            newPort.PartID = partID
            ' Adding the AutoLinkingPort automatically adds a link to it
            ' Coded here to emphasize that - was referred to as "PortToHost" in VB6.
            Add(newPort)
            ' This child name is the key for finding the auto-linking port later.
            AddChildName("AutoLinkingPort", newPort)

        End Sub

        ''' <summary>
        ''' WhatPoint is the port's top-left corner. notOutputStyle selects an ellipse port, the
        ''' same style NotGate uses for its output.
        ''' </summary>
        Protected Sub MakeOutputPort(ByVal WhatPoint As PointF, ByVal outputMarker As OutputPortMarker, Optional ByVal notOutputStyle As Boolean = False, Optional ByVal partID As Integer = -1)

            outputMarker.Name = "Output"

            Dim newOutputPort As OutputPort

            newOutputPort = New OutputPort(True)

            With newOutputPort
                If notOutputStyle Then
                    .Style = GoPortStyle.Ellipse
                Else
                    .Style = GoPortStyle.Rectangle
                End If
                .Brush = Brushes.Black
            End With

            newOutputPort.Bounds = New RectangleF(WhatPoint.X, WhatPoint.Y, PORTWIDTH, PORTHEIGHT)
            newOutputPort.PartID = partID
            newOutputPort.UserObject = outputMarker

            Add(newOutputPort)
            AddChildName("OutputPort", newOutputPort)

        End Sub

        ''' <summary>
        ''' Port height by input count: up to 4 gives 9, 5 to 8 gives 7, 9 to 12 gives 5, 13 to 16
        ''' gives 3, 17 to 24 gives 2, and more than that gives 1.
        ''' </summary>
        Protected Sub RepositionPorts(ByVal shapeHeight As Integer)

            ' Since we are going to be placing our new ports interative, we need to
            ' track their top position (first=0) and their final position (due to the
            ' variable number of ports allowed).
            Dim currentPortTop As Single
            Dim currentPortPosition As Integer ' integer
            Dim iLoop As Integer
            Dim gatePortHeight As Integer

            ' make sure we don't have more ports than the size of the gate can allow
            If Me._inputPorts.Count <= 4 Then
                gatePortHeight = 9
            ElseIf Me._inputPorts.Count > 4 And Me._inputPorts.Count <= 8 Then
                gatePortHeight = 7
            ElseIf Me._inputPorts.Count > 8 And Me._inputPorts.Count <= 12 Then
                gatePortHeight = 5
            ElseIf Me._inputPorts.Count > 12 And Me._inputPorts.Count <= 16 Then
                gatePortHeight = 3
            ElseIf Me._inputPorts.Count > 16 And Me._inputPorts.Count <= 24 Then
                gatePortHeight = 2
            Else
                gatePortHeight = 1
            End If

            currentPortTop = Top
            For iLoop = 0 To Me._inputPorts.Count - 1
                currentPortPosition = iLoop + 1
                ' Port i is centred at Top + (i + 1) * shapeHeight / (count + 1). Example:
                ' shapeHeight 40 with 3 inputs at height 9 gives tops at Top + 5.5, 15.5 and 25.5.
                Dim newVerticalPosition As Single = currentPortTop + (currentPortPosition * (shapeHeight / (Me._inputPorts.Count + 1))) - (gatePortHeight / 2)

                Dim tempPort As GoPort = Me.FindChild(Me._inputPorts.Item(iLoop).InputChildName)
                tempPort.Top = newVerticalPosition
                tempPort.Height = gatePortHeight

                Dim tempportmarker = New InputPortMarker
                tempportmarker = tempPort.UserObject
                ' Markers are renumbered from 0 on every call, so their positions and names always
                ' follow the current order of _inputPorts.
                tempportmarker.Position = iLoop
                tempportmarker.Name = String.Format("Input{0}", iLoop)
            Next
        End Sub

        ''' <summary>
        ''' Port elements are matched on their name without regard to case, but Type must be exactly
        ''' "Input" or "Output"; any other Type is skipped. A missing PartID becomes -1.
        ''' </summary>
        Protected Sub RestoreAllPorts(ByVal node As System.Xml.XmlNode, Optional ByVal notOutputStlye As Boolean = False)

            Dim xn1 As XmlNode
            Dim newInputMarker As InputPortMarker
            Dim tempInputPort As InputPort
            Dim tempPartID As Integer
            Dim outputPosition As PointF
            Dim newOutputMarker As OutputPortMarker
            Dim tempPartID2 As Integer

            For Each xn1 In node
                ' Load each port into the gate
                If xn1.Name.ToUpper = "Port".ToUpper Then
                    ' Input Ports
                    If XMLLogicFileRoutines.GetAttribute_String(xn1, "Type", "ERROR") = "Input" Then
                        newInputMarker = New InputPortMarker
                        tempPartID = XMLLogicFileRoutines.GetAttribute_Integer(xn1, "PartID", -1)
                        tempInputPort = CreateInputPort(newInputMarker)
                        tempInputPort.PartID = tempPartID
                        ' Input ports go through AddInputPort, so their positions are recomputed
                        ' and any saved X/Y is not used.
                        AddInputPort(tempInputPort, Me._shapeHeight)
                    ElseIf XMLLogicFileRoutines.GetAttribute_String(xn1, "Type", "ERROR") = "Output" Then
                        newOutputMarker = New OutputPortMarker
                        tempPartID2 = XMLLogicFileRoutines.GetAttribute_Integer(xn1, "PartID", -1)
                        outputPosition = New PointF
                        outputPosition.X = Me.Left + Me.Width
                        ' The output port is placed on the right edge, vertically centred (4.5 is
                        ' half of PORTHEIGHT). Example: _shapeHeight 40 gives Top + 15.5.
                        outputPosition.Y = Me.Top + (_shapeHeight / 2) - 4.5
                        MakeOutputPort(outputPosition, newOutputMarker, notOutputStlye, tempPartID2)
                    End If
                End If

            Next
        End Sub

        ''' <summary>
        ''' Only ports with a UserObject are written. Name, Position, X, Y and PortLinks are written
        ''' only in test mode; RestoreAllPorts reads back just Type and PartID.
        ''' </summary>
        Protected Sub StoreAllPorts(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
            ' Had to create this routine, since the original was in the LogicComponent base object
            ' Write out the port information
            Dim aPort As GoPort
            Dim portList As GoNodePortEnumerator

            portList = Me.Ports
            Dim portEnumerator As GoNodePortEnumerator = portList.GetEnumerator

            While portEnumerator.MoveNext
                aPort = portEnumerator.Current
                If Not aPort.UserObject Is Nothing Then
                    xmlWriter.WriteStartElement("Port")
                    If TypeOf (aPort.UserObject) Is InputPortMarker Then
                        xmlWriter.WriteAttributeString("Type", "Input")
                        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(aPort.PartID))
                        If testMode Then
                            Dim inputMarker As New InputPortMarker
                            inputMarker = aPort.UserObject
                            With inputMarker
                                xmlWriter.WriteAttributeString("Name", .Name)
                                xmlWriter.WriteAttributeString("Position", XmlConvert.ToString(.Position))
                            End With
                            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(aPort.Left))
                            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(aPort.Top))
                        End If
                    ElseIf TypeOf (aPort.UserObject) Is OutputPortMarker Then
                        xmlWriter.WriteAttributeString("Type", "Output")
                        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(aPort.PartID))
                        If testMode Then
                            Dim outputMarker As New OutputPortMarker
                            outputMarker = aPort.UserObject
                            With outputMarker
                                xmlWriter.WriteAttributeString("Name", .Name)
                                xmlWriter.WriteAttributeString("Position", XmlConvert.ToString(.Position))
                            End With
                            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(aPort.Left))
                            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(aPort.Top))
                        End If
                    End If
                    If testMode Then
                        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(aPort.LinksCount))
                    End If
                    xmlWriter.WriteEndElement()
                End If
            End While

        End Sub

        ''' <summary>
        ''' Creates Automatic Linking Port Object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CreateAutoLinkingPort() As AutoLinkingPort
            Dim newPort As New AutoLinkingPort
            Return newPort
        End Function

    End Class

End Namespace
