' Defines diagram node types for 61850 protocol points: an input with no input port, and an output
' built on LogicPassThruOutput. Each class has two constructors. One takes a variable item
' directly. The other reads the PointName attribute from an XML node (default "*ERROR*"), looks
' that name up in the variable list, and passes the item and the node to Initialize. The output
' also carries an OutputID: it is read from XML in its Initialize override, reset to -1 on copy,
' and written back by SaveObjectState along with the node's position and port part IDs.
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports System.Security.Permissions
Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go

Namespace LogicInOuts

    <Serializable()> Public Class _61850Input
        Inherits LogicInOutsBase

        Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
            MyBase.New()
            ' The minimum box width for this type is 60, against 80 for the output, and it is set
            ' before Initialize runs.
            LogicBoxMinWidth = 60
            Me.Initialize(logicVariableItem)
        End Sub

        Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
            MyBase.New()
            LogicBoxMinWidth = 60

            Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
            Dim pointName As String
            ' When the node has no PointName attribute, the lookup uses the default "*ERROR*".
            pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
            logicVariableItem = logicVariableList.Item(pointName)
            Me.Initialize(logicVariableItem, node)
        End Sub

        Protected Overrides ReadOnly Property BoxColor() As Color
            Get
                Return Color.LightSkyBlue
            End Get
        End Property

        Protected Overrides Function GetInsideText() As String
            Return PointName
        End Function

        Protected Overrides Function GetTitleLines() As String()
            Dim rtnLines(0) As String
            rtnLines(0) = String.Format(MLString.ml_string(627, "61850 Input - {0}"), PointName)
            Return rtnLines
        End Function

        Protected Overrides Function GetToolTipText() As String
            Return String.Format(MLString.ml_string(628, "61850 Protocol Input - {0}"), PointName)
        End Function

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return True 'Doesn't matter used in custom situation 
            End Get
        End Property

        ''' <summary>
        ''' Returning False means the node offers only an output port, so it can act only as a
        ''' source in the diagram.
        ''' </summary>
        Protected Overrides ReadOnly Property HasInputPort() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
            Get
                Return BaslerMarkers.LogicComponentMnemonics._61850Input
            End Get
        End Property

        Public Overrides ReadOnly Property LogicCompMnemonicText() As String
            Get
                Return "61850 Protocol Input"
            End Get
        End Property

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                Return String.Format(MLString.ml_string(629, "61850 Protocol Input ({0})"), PointName)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Adds an OutputID to the pass-through output. It is -1 until set from XML or by a caller.
    ''' </summary>
    <Serializable()> Public Class _61850Output
        Inherits LogicPassThruOutput

        Private _outputID As Integer = -1

        Public Property OutputID() As Integer
            Get
                Return _outputID
            End Get
            Set(ByVal Value As Integer)
                _outputID = Value
            End Set
        End Property
        Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
            MyBase.New()
            LogicBoxMinWidth = 80
            Me.Initialize(logicVariableItem)
        End Sub
        Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
            MyBase.New()
            LogicBoxMinWidth = 80
            Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
            Dim pointName As String
            pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
            logicVariableItem = logicVariableList.Item(pointName)
            Me.Initialize(logicVariableItem, node)
        End Sub

        Protected Overrides ReadOnly Property BoxColor() As Color
            Get
                Return Color.LightSkyBlue
            End Get
        End Property

        ''' <summary>
        ''' The copy's OutputID is reset to -1, so a pasted copy does not carry the original's ID.
        ''' The original object keeps its ID.
        ''' </summary>
        Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
            Dim copy As _61850Output = MyBase.CopyObject(env)
            If Not copy Is Nothing Then
                copy.OutputID = -1
            End If
            Return copy
        End Function

        Protected Overrides Function GetInsideText() As String
            Return PointName
        End Function

        Protected Overrides Function GetTitleLines() As String()
            Dim rtnLines(0) As String
            rtnLines(0) = String.Format(MLString.ml_string(630, "61850 Output - {0}"), PointName)
            Return rtnLines
        End Function

        Protected Overrides Function GetToolTipText() As String
            Return String.Format(MLString.ml_string(631, "61850 Protocol Output - {0}"), PointName)
        End Function

        ''' <summary>
        ''' OutputID is read only when building from XML, and it defaults to -1 when the attribute
        ''' is absent. It is set before the base initialization runs.
        ''' </summary>
        Protected Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)
            If Not node Is Nothing Then
                _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
            End If
            MyBase.Initialize(logicVariableItem, node)
        End Sub

        Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
            Get
                Return BaslerMarkers.LogicComponentMnemonics._61850Output
            End Get
        End Property

        Public Overrides ReadOnly Property LogicCompMnemonicText() As String
            Get
                Return "61850 Protocol Output"
            End Get
        End Property

        ''' <summary>
        ''' Writes one node element with its attributes, one port child element for the input or
        ''' output port, and a second port element when there is an invisible connecting port. The
        ''' outer node element is closed last.
        ''' </summary>
        Public Overloads Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
            xmlWriter.WriteStartElement(XMLLogicFileRoutines.NODE_TAG)

            Dim nm As BaslerMarkers.NodeMarker = UserObject
            ' The type is written as the mnemonic's integer value. The readable type name is
            ' written only in test mode.
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.TYPE_ATTRIBUTE, CType(nm.LogicCompMnemonic, Integer).ToString)
            If testMode Then
                xmlWriter.WriteAttributeString(XMLLogicFileRoutines.TYPE_NAME_ATTRIBUTE, Me.LogicCompMnemonicText)
            End If
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.POINTNAME_ATTRIBUTE, Me._pointName)
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.PARTID_ATTRIBUTE, XmlConvert.ToString(Me.PartID))
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.LOCKED_ATTRIBUTE, XmlConvert.ToString(Me.IsLocked))

            ' The binary point index is written only when HasBPIFromDevice is True.
            If Me.HasBPIFromDevice Then
                xmlWriter.WriteAttributeString(XMLLogicFileRoutines.BPI_ATTRIBUTE, XmlConvert.ToString(Me.BinaryPointIndex))
            End If
            ' OutputID is always written, including -1 for an output that has no ID yet.
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.OUTPUTID_ATTRIBUTE, XmlConvert.ToString(Me._outputID))


            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.XCORD_ATTRIBUTE, XmlConvert.ToString(Me.Left))
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.YCORD_ATTRIBUTE, XmlConvert.ToString(Me.Top))

            ' The part ID of the input port is saved when there is one; otherwise the part ID of
            ' the output port is saved.
            Dim goPort As GoPort
            If Me.HasInputPort Then
                goPort = Me.FindChild(InputPort.FIND_CHILD_NAME)
            Else
                goPort = Me.FindChild(OutputPort.FIND_CHILD_NAME)
            End If
            xmlWriter.WriteStartElement(XMLLogicFileRoutines.PORT_TAG)
            xmlWriter.WriteAttributeString(XMLLogicFileRoutines.PARTID_ATTRIBUTE, XmlConvert.ToString(goPort.PartID))
            If testMode Then
                ' Link counts are written only in test mode.
                xmlWriter.WriteAttributeString(XMLLogicFileRoutines.PORT_LINKS_ATTRIBUTE, XmlConvert.ToString(goPort.LinksCount))
            End If
            xmlWriter.WriteEndElement()
            If Me.HasInvisibleConnectingPort Then
                xmlWriter.WriteStartElement(XMLLogicFileRoutines.PORT_TAG)
                goPort = Me.FindChild(LogicPassThruOutput.InvisiblePort.FIND_CHILD_NAME)
                xmlWriter.WriteAttributeString(XMLLogicFileRoutines.PARTID_ATTRIBUTE, XmlConvert.ToString(goPort.PartID))
                If testMode Then
                    xmlWriter.WriteAttributeString(XMLLogicFileRoutines.PORT_LINKS_ATTRIBUTE, XmlConvert.ToString(goPort.LinksCount))
                End If
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteEndElement()
        End Sub

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                Return String.Format(MLString.ml_string(632, "61850 Protocol Output ({0})"), PointName)
            End Get
        End Property
    End Class

End Namespace
