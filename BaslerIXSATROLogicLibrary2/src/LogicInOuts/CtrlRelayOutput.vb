Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers


Namespace LogicInOuts
''' <summary>
''' Relay output node, shown in green-yellow with its point name. During simulation it passes a
''' changed state on to the matching input point through a change notification.
''' </summary>
<Serializable()> _
Friend Class CtrlRelayOutput
    Inherits LogicPassThruOutput

    Public Sub New(ByVal logicVariable As DeviceLogicVariable)

        ' The minimum box width is set before Initialize runs, in both constructors.
        LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
        Initialize(logicVariable)

    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)

        LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
        Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
        Dim logicVariable As DeviceLogicVariable = logicVariables.Item(pointName)
        Initialize(logicVariable, node)

    End Sub

    Protected Overrides ReadOnly Property BoxColor() As Color
        Get
            Return Color.GreenYellow
        End Get
    End Property

    Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
        ' this calls the CloneFields method to produce a new object if necessary
        ' and assign it the same values as this object:
        Dim other As CtrlRelayOutput = CType(MyBase.CopyObject(env), CtrlRelayOutput)

        If (other IsNot Nothing) Then
            ' A copy gets -1, the same value a new node or a file without the attribute gives, so
            ' two nodes never end up sharing the original's output ID.
            other.OutputID = -1
        End If

        Return other
    End Function

    Protected Overrides Function GetInsideText() As String
        Return Me.PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
        Dim titles() As String = {ml_string(285, "LCR Output")}

        Return titles
    End Function

    Protected Overrides Function GetToolTipText() As String
        Return String.Format(ml_string(286, "Logic Control Relay Output - {0}"), Me.PointName)
    End Function

    Private _OutputID As Integer = -1
    Public Property OutputID() As Integer
        Get
            Return _OutputID
        End Get
        Set(ByVal value As Integer)
            _OutputID = value
        End Set
    End Property

    Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)

        If (node IsNot Nothing) Then
            ' The output ID comes from the file and is read before base initialization. A missing
            ' attribute leaves it at -1.
            Me.OutputID = CType(XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1), Integer)
        End If

        MyBase.Initialize(logicVariable, node)

    End Sub

    Private _simulationInitialized As Boolean = False
    ''' <summary>
    ''' Instructs this object to (re)calculate its logic state.  
    ''' This will trigger a recalculation on any other 
    ''' objects that follow.
    ''' </summary>
    ''' <param name="inputName">The name of the input that has changed state</param>
    ''' <param name="newLogicState">The new logic state of the input port</param>
    ''' <remarks>
    ''' The input is expected to call this method anytime its logic 
    ''' state changes or when its logic state is first known which 
    ''' may be during simulation initialization or logic loading
    ''' </remarks>
    Public Overrides Sub InputPortLogicStateChanged(inputName As String, newLogicState As Boolean)
        'call the base version to handle basic input recalculation/changed event
        If Not Me.SimulationMode Then
            ' Outside simulation mode the call is dropped entirely, and the base recalculation is
            ' skipped as well.
            Exit Sub
        End If

        ' A changed state always propagates. While _simulationInitialized is False, an unchanged
        ' state propagates too, so the first known state reaches the followers.
        If (Not LogicState = newLogicState) OrElse (Not _simulationInitialized) Then
            ' After recalculating, a LogicInputStateChanged change is raised with 1 or 0. Every
            ' "OUTPUT" in the point name (case-sensitive) becomes "INPUT", so "XOUTPUT2" is sent
            ' as "XINPUT2".
            MyBase.InputPortLogicStateChanged(inputName, newLogicState)
            'notify the feeding input (via the hidden input pin connections) that this output state has changed (needs recalc)
            Changed(BaslerSubHints.LogicInputStateChanged, 0, 0,
                                            RectangleF.Empty,
                                            If(newLogicState, 1, 0), Me.PointName.Replace("OUTPUT", "INPUT"), RectangleF.Empty)
            _simulationInitialized = True

        End If
    End Sub

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
        Get
            Return LogicComponentMnemonics.CtrlRelayOutput
        End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
        Get
            Return "Logic Control Relay Output"
        End Get
    End Property

    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)

        xmlWriter.WriteStartElement("Node")

        Dim myMarker As NodeMarker = CType(Me.UserObject, NodeMarker)
        ' Type is the integer value of the marker's mnemonic, so renumbering that enum changes
        ' what saved files mean.
        xmlWriter.WriteAttributeString("Type", CInt(myMarker.LogicCompMnemonic).ToString)

        ' TypeName, and PortLinks below, are written only in test mode.
        If (testMode = True) Then
            xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
        End If
        xmlWriter.WriteAttributeString("PointName", _pointName)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
        If (Me.HasBPIFromDevice = True) Then
            xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(Me.BinaryPointIndex))
        End If
        ' OutputID is always written, as -1 when unassigned, which is also the default used when
        ' reading.
        xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(OutputID))
        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

        Dim port As GoPort
        ' One Port element is always written for the visible port: the input port if there is one,
        ' otherwise the output port. A second follows only when the hidden connecting port exists.
        If (Me.HasInputPort = True) Then
            port = CType(Me.FindChild("InputPort"), GoPort)
        Else
            port = CType(Me.FindChild("OutputPort"), GoPort)
        End If
        xmlWriter.WriteStartElement("Port")
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
        If (testMode = True) Then
            xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
        End If
        xmlWriter.WriteEndElement()

        If (Me.HasInvisibleConnectingPort = True) Then
            xmlWriter.WriteStartElement("Port")
            port = CType(Me.FindChild("InvisiblePort"), GoPort)
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
            If (testMode = True) Then
                xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
            End If
            xmlWriter.WriteEndElement()
        End If

        xmlWriter.WriteEndElement()
    End Sub

    Public Overrides Property SimulationMode() As Boolean
        Get
            Return MyBase.SimulationMode()
        End Get
        Set(value As Boolean)
            'if we are going into simulation mode, reset the initialzation flag
            If (value = True) Then
                Me._simulationInitialized = False
            End If
            MyBase.SimulationMode = value
        End Set
    End Property
    Public Overrides ReadOnly Property UserPointName() As String
        Get
            Return String.Format(ml_string(287, "Logic Control Relay Output ({0})"), Me.PointName)
        End Get
    End Property
End Class
End Namespace
