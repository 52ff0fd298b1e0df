' OR gate block tied to a named output, created either from that name or from a saved Node
' element, and always left enabled after construction. SaveObjectState writes the attributes that
' the node constructor and base class read back. These include the output name and the PartID of
' the child port named AutoLinkingPort, written before StoreAllPorts adds the remaining ports.
Imports System.Xml
Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicComponents

<Serializable()> Public Class HardwareOrGate
    Inherits LogicGate

    Private _outputName As String = String.Empty

#Region "Properties"
    Public ReadOnly Property OutputName() As String
        Get
            Return _outputName
        End Get
    End Property
#End Region

#Region "Construction"
    ''' <summary>
    ''' Only this constructor calls SetupPortCollection; the XML constructor passes the node to
    ''' LogicGate instead.
    ''' </summary>
    Public Sub New(ByVal outputName As String)
        MyBase.New(LogicGateType.HardwareOrGate)

        _outputName = outputName

        SetupPortCollection()
        SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Enabled, False)
    End Sub

    Public Sub New(ByVal node As Xml.XmlNode)
        MyBase.New(LogicGateType.HardwareOrGate, node)

        ' A saved node without an OutputName attribute loads with *ERROR* as its name.
        _outputName = XMLLogicFileRoutines.GetAttribute_String(node, "OutputName", "*ERROR*")

        SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Enabled, False)
    End Sub

#End Region


    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
        xmlWriter.WriteStartElement("Node")
        Dim mark As NodeMarker = CType(UserObject, NodeMarker)

        xmlWriter.WriteAttributeString("Type", CInt(mark.LogicCompMnemonic).ToString())

        If testMode = True Then
            xmlWriter.WriteAttributeString("TypeName", mark.Name)
        End If

        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
        xmlWriter.WriteAttributeString("OutputName", _outputName)

        ' The cast requires a child named AutoLinkingPort, and its PartID is saved as AutoPartID.
        Dim port As GoPort = CType(FindChild("AutoLinkingPort"), GoPort)
        xmlWriter.WriteAttributeString("AutoPartID", XmlConvert.ToString(port.PartID))

        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))

        StoreAllPorts(xmlWriter, testMode)

        xmlWriter.WriteEndElement()
    End Sub

End Class

End Namespace
