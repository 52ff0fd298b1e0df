Imports System.Xml
Imports Northwoods.Go
Imports System.Text
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers




Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram NOT gate shape and label. 
    ''' </summary>
    ''' <remarks>Also an input port and an output port are 
    ''' constructed here.</remarks>
    <Serializable()> _
    Public Class NotGate : Inherits BaslerGoNode : Implements IGoObjectRefresh, ILogicComponent, IXMLSaveState

        ''' <summary>
        ''' Initialize a new GoNotGate object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()

            ' Initialize this object
            Initialize()

        End Sub

        ''' <summary>
        ''' Initialize a new GoNotGate object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)

            ' Initialize this object
            Initialize(node)

        End Sub

        ''' <summary>
        ''' Returns the fixed component name, so every NOT gate gives the same key.
        ''' </summary>
        Public Overrides Function GetKeyData() As String
            Return ComponentName
        End Function

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Matches the single port made by MakeInputPort.
        ''' </summary>
        Public Overrides ReadOnly Property InPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property IsLockable() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Matches the single port made by MakeOutputPort.
        ''' </summary>
        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' DisabledByPLCCCValue or DisabledByDeviceStyleNumber gives a grey shape with a red marker
        ''' and cannot be selected on the palette. DisabledByDeviceSettings gives a grey shape with
        ''' a yellow marker and stays selectable. Any other status gives silver with no marker.
        ''' Selectable is only changed when onGoPalette is True.
        ''' </summary>
        Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)

            Dim shapeBounds As Northwoods.Go.GoRectangle
            shapeBounds = New Northwoods.Go.GoRectangle
            shapeBounds.Bounds = Me.ComputeBounds

            ' Update the status of the LogicDevice
            If Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                ' Can never use this LogicDevice - PLC has an hardware conflict 
                ' or there was a PLC Custom Config file value that disables it
                UpdateShapeColor(Color.DimGray)
                If onGoPalette Then
                    ' Selected device palette can't select this object! 
                    Me.Selectable = False
                End If
            ElseIf Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                ' Can never use this LogicDevice - device device settings does not require it
                UpdateShapeColor(Color.DimGray)
                If onGoPalette Then
                    ' Selected device palette CAN select this object!
                    Me.Selectable = True
                End If
            Else
                ' Silver is the same colour Initialize gives the shape.
                UpdateShapeColor(Color.Silver)
                If onGoPalette Then
                    Me.Selectable = True
                End If
            End If

            ' Mark question ability 
            If Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                ' Can never use this LogicDevice - PLC has an hardware conflict 
                ' or there was a PLC Custom Config file value that disables it
                LogicHelpers.InsertStatusMarker(Me, shapeBounds, Color.Red)
            ElseIf Me.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                ' Can never use this LogicDevice - device device settings does not require it
                LogicHelpers.InsertStatusMarker(Me, shapeBounds, Color.Yellow)
            Else
                LogicHelpers.RemoveStatusMarker(Me)
            End If

        End Sub

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                ' PartID fills {0}. With the default text, PartID 12 gives "NOT Gate (12)".
                Return String.Format(MLString.ml_string(606, "NOT Gate ({0})"), PartID)
            End Get
        End Property

        ''' <summary>
        ''' Adds any valid user changeable LogicDevice settings to the passed 
        ''' generic list of settings for this object.  Not used for this logic object.
        ''' </summary>
        ''' <param name="list">List of current user changeable settings</param>
        ''' <param name="logicDescriptions">LogicDescriptionList object</param>
        ''' <remarks>Since this function is inherited from IGoObjectRefresh, we 
        ''' must implement it here - it is not used and is blank.</remarks>
        Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.GetUserChangeableSettings

        End Sub

        ''' <summary>
        ''' Undo recording is turned off while the label changes and restored in Finally. Document
        ''' must already be set, because it is read before the Try.
        ''' </summary>
        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo

            Dim undoState As Boolean = Me.Document.SkipsUndoManager
            Me.Document.SkipsUndoManager = True
            Try

                Me.SuspendsUpdates = True

                If removeTestInfo Then
                    RemoveTestInfoLabel()
                Else

                    ' Get a reference to the testinfo object (if it exists already)
                    Dim testInfoObject As GoText
                    Dim inPort As InputPort
                    Dim outPort As OutputPort
                    Dim portPartIDString As StringBuilder

                    ' The label is created on first use, hidden, and only made visible below.
                    testInfoObject = Me.FindChild("TestInfo")
                    ' If the object doesn't exist, add it here and assign it
                    If testInfoObject Is Nothing Then
                        AddTestInfoLabel()
                        testInfoObject = Me.FindChild("TestInfo")
                    End If

                    ' Get the port part id's and update the node object in GoLogic and CalcDll
                    portPartIDString = New StringBuilder

                    ' Add this gates part id to the list
                    portPartIDString.Append(PartID.ToString)

                    ' These lookups rely on the child names given in MakeInputPort and
                    ' MakeOutputPort. A missing port is left out of the text, so a full label
                    ' reads like "12, 13, 14" (gate, input, output).
                    inPort = Me.FindChild("InputPort")
                    ' If the ports are not nothing, add them to the port id string info
                    If Not inPort Is Nothing Then
                        portPartIDString.Append(", ")
                        portPartIDString.Append(inPort.PartID.ToString)
                    End If

                    outPort = Me.FindChild("OutputPort")
                    If Not outPort Is Nothing Then
                        portPartIDString.Append(", ")
                        portPartIDString.Append(outPort.PartID.ToString)
                    End If

                    testInfoObject.Text = portPartIDString.ToString
                    testInfoObject.Visible = True

                End If

                Me.SuspendsUpdates = False

            Catch ex As Exception

            Finally
                Me.Document.SkipsUndoManager = undoState
            End Try
        End Sub

        Public Sub RefreshUserStrings(ByVal logicDesciptions As LogicDescriptionList) Implements IGoObjectRefresh.RefreshUserStrings

        End Sub

        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                Return "Not Gate"
            End Get
        End Property

        ''' <summary>
        ''' Initialize reads PartID, Locked, X and Y back from this element. UserObject must be the
        ''' NodeMarker set in Initialize.
        ''' </summary>
        Public Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState

            Dim loadMarker As NodeMarker

            ' Write the start of the LogicComponent Description
            xmlWriter.WriteStartElement("Node")

            ' Write out the ComponentType, PartID & Locked information
            loadMarker = Me.UserObject

            ' The mnemonic is written as its integer value, not its name.
            xmlWriter.WriteAttributeString("Type", CInt(loadMarker.LogicCompMnemonic).ToString)

            If testMode Then
                xmlWriter.WriteAttributeString("TypeName", loadMarker.Name)
            End If
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))

            ' Write out the objects Top/Left (X/Y) coordinates
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))

            ' Save all ports for this object (different for each object?)

            StoreAllPorts(xmlWriter, testMode)

            ' End the LogicComponent Description  IA#2491
            xmlWriter.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Restore the input & output ports assocated with this object
        ''' </summary>
        ''' <param name="node">XMLNode - portion of the XMLFile containing the 
        ''' information for this object</param>
        ''' <remarks>This routine is only called when using the file based
        ''' restoration</remarks>
        Protected Sub RestoreAllPorts(ByVal node As System.Xml.XmlNode)

            ' Port positions come from the node's Left, Top and Height, so Initialize sets Left
            ' and Top before calling this. Example: Left 100, Top 50 and Height 40 put the input
            ' at (100, 65.5) and the output at (130, 65.5).
            Dim xn1 As XmlNode
            Dim tempPartID As Integer

            ' Load the object ports from the given XMLNode
            For Each xn1 In node
                ' Input Ports
                If xn1.Name.ToUpper = "Port".ToUpper Then
                    ' Input Ports
                    If XMLLogicFileRoutines.GetAttribute_String(xn1, "Type", "ERROR") = "Input" Then
                        tempPartID = XMLLogicFileRoutines.GetAttribute_Integer(xn1, "PartID", -1)
                        MakeInputPort(tempPartID)
                    ElseIf XMLLogicFileRoutines.GetAttribute_String(xn1, "Type", "ERROR") = "Output" Then
                        tempPartID = XMLLogicFileRoutines.GetAttribute_Integer(xn1, "PartID", -1)
                        MakeOutputPort(tempPartID)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Save all 'declared' ports for the object
        ''' </summary>
        ''' <param name="xmlWriter"></param>
        ''' <remarks>Used to save the information from the graph into the file</remarks>
        Protected Sub StoreAllPorts(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)

            ' Write out the port information
            Dim aPort As New GoPort
            ' Writes the same Port element layout as MultiPortGate.StoreAllPorts, so a change to
            ' the file format has to be made in both. Ports without a UserObject are not written.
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

#Region "Private Methods"

        ''' <summary>
        ''' Create the Test Info Label 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub AddTestInfoLabel()

            ' The label sits directly under the node, as wide as the node and 15 high. It is added
            ' hidden, and RefreshTestInfo makes it visible.
            Dim testInfo As New Northwoods.Go.GoText
            With testInfo
                .Bounds = New RectangleF(Me.Left, Me.Top + Me.Height, Me.Width, 15)
                .Alignment = 16
                .FontSize = 8
                .Visible = False
                .Selectable = False
            End With
            Add(testInfo)
            ' "TestInfo" is the key that RefreshTestInfo and RemoveTestInfoLabel use to find the
            ' label.
            AddChildName("TestInfo", testInfo)

        End Sub

        ''' <summary>
        ''' Initializes the various components that make up this logic object
        ''' This INCLUDES the various component ports
        ''' </summary>
        ''' <param name="node">XMLNode containing the object information necessary
        ''' to re-build this object</param>
        ''' <remarks>Two types of calls to this routine a) from the palette click
        ''' selection that creates a NOT Gate object and 2) from the XMLFile reload
        ''' logic a the time the logic scheme is being opened</remarks>
        Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)

            ' With no node the object comes from the palette. Otherwise a missing PartID gives -1,
            ' Locked gives False, and X and Y give 0.
            Me.ToolTipText = MLString.ml_string(342, "NOT gate")

            If Not node Is Nothing Then
                '  Set the PartID as provided
                PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                ' Set the lock status
                SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
            End If

            Dim usermark As New NodeMarker
            With usermark
                .LogicCompMnemonic = LogicComponentMnemonics.NotGate
                .Name = "Not Gate"
            End With
            UserObject = usermark

            ' Object is a simple rectangle with text
            Dim newShape As New LogicShapes.NotShape
            With newShape
                ' The 30 by 40 shape sets the Width and Height that MakeInputPort and
                ' MakeOutputPort use, so it must be added before the ports.
                .Bounds = New RectangleF(0, 0, 30, 40)
                .Brush = New SolidBrush(Color.Silver)
                .Selectable = False
            End With
            Add(newShape)
            AddChildName("NotShape", newShape)

            If node Is Nothing Then
                ' constructed item from palette - add the required ports here and fix
                ' the bounds to reflect the actual center position
                Me.MakeInputPort()
                Me.MakeOutputPort()
            Else
                ' Restore the logic object using the information from the XMLNode
                ' (file based reload)
                Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0)
                Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0)

                ' Restore the object ports
                RestoreAllPorts(node)
            End If

            ' Runs after the ports exist.
            InsertLockImage()

        End Sub

        ''' <summary>
        ''' Create an Input Port on the west side of the gate.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub MakeInputPort(Optional ByVal partID As Integer = -1)

            Dim newMark As New InputPortMarker
            newMark.Name = "Input"

            Dim newPort As New InputPort(True, False)
            With newPort
                .Style = GoPortStyle.Rectangle
                .Brush = Brushes.Black
                ' The port's left edge lines up with the node's left edge, centred on the height.
                ' Example: Top 0 and Height 40 give a port top of 15.5.
                .Bounds = New RectangleF(Me.Left, Me.Top + Me.Height / 2 - 4.5, 9, 9)
                .UserObject = newMark
                ' AutoRescales = False keeps the port at 9 by 9 when the node is resized.
                .AutoRescales = False
                .PartID = partID
            End With
            Me.Add(newPort)
            ' "InputPort" is the key RefreshTestInfo uses to find this port.
            AddChildName("InputPort", newPort)

        End Sub

        ''' <summary>
        ''' Create an Output Port on the east side of the gate.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub MakeOutputPort(Optional ByVal partID As Integer = -1)

            Dim newMark As New OutputPortMarker
            newMark.Name = "Output"

            Dim newPort As New OutputPort(True)
            With newPort
                .Style = GoPortStyle.Ellipse
                .Brush = Brushes.Black
                ' Placed just past the right edge. With the 30-wide shape at the origin, this is x
                ' = 30.
                .Bounds = New RectangleF(Me.Left + Me.Width, Me.Top + Me.Height / 2 - 4.5, 9, 9)
                .UserObject = newMark
                .AutoRescales = False
                .PartID = partID
            End With
            Me.Add(newPort)
            ' "OutputPort" is the key RefreshTestInfo uses to find this port.
            AddChildName("OutputPort", newPort)

        End Sub

        ''' <summary>
        ''' Remove the Test Info Label if it already has one.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RemoveTestInfoLabel()
            ' Does nothing when there is no label. Both the child and its name are removed, so
            ' RefreshTestInfo later finds Nothing and creates a new label.
            Dim object2 As GoObject = Me.FindChild("TestInfo")
            If Not object2 Is Nothing Then
                Me.Remove(object2)
                Me.RemoveChildName("TestInfo")
            End If
        End Sub

        ''' <summary>
        ''' Called internally to change the Gate's color.
        ''' </summary>
        ''' <param name="shapeColor">Color to set the logic device's shape to</param>
        ''' <remarks>Used for Enable/Disable of the LogicDevice based
        ''' on the status of the PLC information (# of ports on the base unit, expansion cards
        ''' and the associated style number (which enables/disables additional functionality))</remarks>
        Private Sub UpdateShapeColor(ByVal shapeColor As System.Drawing.Color)

            ' Does nothing if the shape has not been added yet. Each call sets a new brush.
            Dim Shape As GoShape = Me.FindChild("NotShape")
            If Not Shape Is Nothing Then
                Shape.Brush = New SolidBrush(shapeColor)
            End If
        End Sub

#End Region

    End Class

End Namespace
