' Base for logic gate nodes with a variable number of input ports stacked down the left side and
' one output port on the right. Input ports are built by CreateInputPort and attached by
' AddInputPort, which registers each one under a child name kept in order in _inputPorts.
' RepositionPorts then spreads all inputs evenly over ShapeHeight. SetupPortCollection must run
' before any port is added, and ShapeHeight must be set before ports are added or restored.
' StoreAllPorts writes one Port element per port that has a marker, and RestoreAllPorts rebuilds
' ports from those elements through the same add path.
Imports System.Drawing

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData


Namespace LogicComponents
  <Serializable()> _
   Friend MustInherit Class MultiPortGate
    Inherits BaslerGoNode
    Implements IMultiPortGate

#Region "Consts"

    ''' <summary>
    ''' Unscaled port size; the PortWidth and PortHeight properties pass these through DiagramScaler
    ''' before use.
    ''' </summary>
    Private Const _PORTWIDTH As Single = 9
    Private Const _PORTHEIGHT As Single = 9

#End Region

#Region "Member Variables"

    ''' <summary>
    ''' Holds input port child names in order; a name's position picks its vertical slot and its
    ''' "Input{n}" marker name. It stays Nothing until SetupPortCollection runs.
    ''' </summary>
    Protected _inputPorts As LogicPorts

#End Region

#Region "Properties"

    Public ReadOnly Property InputPorts() As LogicPorts
      Get
        Return _inputPorts
      End Get
    End Property

    Public Property MaxInputLimit As Integer Implements IMultiPortGate.MaxInputLimit

    ''' <summary>
    ''' Height over which input ports are distributed; AddMultiInputPort and RestoreAllPorts both
    ''' read it.
    ''' </summary>
    Public Property ShapeHeight As Single

    Protected ReadOnly Property PortHeight() As Single
      Get
        Return DiagramScaler.GetScaledValue(_PORTHEIGHT)
      End Get
    End Property

    Protected ReadOnly Property PortWidth() As Single
      Get
        Return DiagramScaler.GetScaledValue(_PORTWIDTH)
      End Get
    End Property

#End Region

#Region "Methods"

    Public Sub AddInputPort(ByVal newPort As InputPort, shapeHeight As Single)
      Dim portLeft As Single

      ' Only the first port sits one port width left of the node; later ones start at Left.
      ' RepositionPorts changes only Top and Height, so this X position is kept.
      If _inputPorts.Count = 0 Then
        portLeft = Me.Left - PortWidth
      Else
        portLeft = Me.Left
      End If

      newPort.Bounds = New RectangleF(portLeft, Me.Top, PortWidth, PortHeight)

      ' The child name is the only link between _inputPorts and the port object; later lookups go
      ' through FindChild with it.
      Dim childNodeName As String = InputPorts.GetNextChildName
      newPort.InputChildName = childNodeName

      newPort.IsMultiPortGateInput = True
      newPort.MultiPortGatePartID = PartID

      If Me.Layer IsNot Nothing Then
        newPort.LayerIdentifier = Me.Layer.Identifier.ToString
      End If

      Me.Add(newPort)
      Me.AddChildName(childNodeName, newPort)

      ' The index returned by the collection travels with the change hint so listeners know which
      ' slot was added.
      Dim portIndex As Integer = InputPorts.Add(childNodeName)
      Me.Changed(BaslerSubHints.LogicGateInputAdded, 0, Nothing, Nothing, portIndex, newPort, Nothing)

      ' Every input, including the new one, is re-spread because adding a port changes the spacing
      ' of all of them.
      RepositionPorts(shapeHeight)
    End Sub

    Public Function CreateInputPort(portMarker As PortMarker) As InputPort
      portMarker.Name = "Multi-Input"
      Dim newInputPort As New InputPort(True, False)
      With newInputPort
        .Style = Northwoods.Go.GoPortStyle.Triangle
        .Brush = Brushes.Black
        .IsValidFrom = False
        .UserObject = portMarker
        .IsValidSelfNode = True
      End With
      Return newInputPort
    End Function

    Protected Sub SetupPortCollection()
      _inputPorts = New LogicPorts
    End Sub

    ''' <summary>
    ''' Returns -1 rather than 0 when the collection was never set up, so callers can tell an
    ''' uninitialised gate from an empty one.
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
    ''' The input port an AutoLinkingPort hands a new link to: a multi-input port added below the
    ''' others.
    ''' </summary>
    Private Function AddMultiInputPort() As Northwoods.Go.GoPort Implements IMultiPortGate.AddMultiInputPort
      Dim newInputPort As InputPort = CreateInputPort(New PortMarker() With {.InternalExitPort = True})
      AddInputPort(newInputPort, ShapeHeight)
      Return newInputPort
    End Function

    Protected Function CheckForUnLinkedInputPorts() As Boolean
      For index As Integer = 0 To _inputPorts.Count - 1
        ' The cast assumes every stored name still resolves to a GoPort child. The method returns
        ' True at the first unlinked input and False when there are no inputs.
        Dim inputPort As Northwoods.Go.GoPort = CType(Me.FindChild(_inputPorts(index).InputChildName), Northwoods.Go.GoPort)
        If inputPort.LinksCount = 0 Then
          Return True
        End If
      Next

      Return False
    End Function

    Protected Sub MakeAutoLinkingPort(Optional partID As Integer = -1)
      Dim autoLinkPort As Northwoods.Go.GoPort = CreateAutoLinkingPort()
      autoLinkPort.Center = New PointF(Me.Width / 3, ShapeHeight / 2)  '  make it show up on top of the initial tabs.
      autoLinkPort.PartID = partID
      Me.Add(autoLinkPort)
      Me.AddChildName("AutoLinkingPort", autoLinkPort)
    End Sub

    ''' <summary>
    ''' notOutputStyle switches the output marker from a triangle to an ellipse; the port is sized
    ''' from the scaled port constants.
    ''' </summary>
    Protected Sub MakeOutputPort(ByVal WhatPoint As PointF, ByVal outputMarker As PortMarker, Optional ByVal notOutputStyle As Boolean = False, Optional partID As Integer = -1)
      outputMarker.Name = "Output"
      Dim newOutputPort As New OutputPort(True)
      With newOutputPort
        If notOutputStyle Then
          .Style = Northwoods.Go.GoPortStyle.Ellipse
        Else
          .Style = Northwoods.Go.GoPortStyle.Triangle
        End If
        .Brush = Brushes.Black
        .Bounds = New RectangleF(WhatPoint.X, WhatPoint.Y, PortWidth, PortHeight)

        .PartID = partID
        .UserObject = outputMarker

        .IsValidSelfNode = True
      End With
      Me.Add(newOutputPort)
      Me.AddChildName("OutputPort", newOutputPort)
    End Sub

    Protected Sub RepositionPorts(ByVal shapeHeight As Single)

      Dim portHeight As Single
      'Change the port size based on the number of input ports
      If _inputPorts.Count <= 4 Then
        portHeight = DiagramScaler.GetScaledValue(9)
      ElseIf _inputPorts.Count > 4 And _inputPorts.Count <= 8 Then
        portHeight = DiagramScaler.GetScaledValue(7)
      ElseIf _inputPorts.Count > 8 And _inputPorts.Count <= 12 Then
        portHeight = DiagramScaler.GetScaledValue(5)
      ElseIf _inputPorts.Count > 12 And _inputPorts.Count <= 16 Then
        portHeight = DiagramScaler.GetScaledValue(3)
      ElseIf _inputPorts.Count > 16 And _inputPorts.Count <= 24 Then
        portHeight = DiagramScaler.GetScaledValue(2)
      Else
        portHeight = DiagramScaler.GetScaledValue(1)
      End If

      Dim portPosY As Single = Me.Top

      For index As Integer = 0 To _inputPorts.Count - 1
        Dim index2 As Integer = index + 1
        ' Slot centres split shapeHeight into Count+1 equal gaps. For example, with shapeHeight
        ' 60, 2 ports and a scaled height of 9, the gap is 20, so tops are Top+15.5 and Top+35.5.
        Dim newYTop As Single = portPosY + Convert.ToSingle(index2 * (shapeHeight / (_inputPorts.Count + 1))) - Convert.ToSingle(portHeight / 2)

        Dim multiInputPort As Northwoods.Go.GoPort = CType(Me.FindChild(_inputPorts(index).InputChildName), Northwoods.Go.GoPort)
        multiInputPort.Top = newYTop
        multiInputPort.Height = portHeight
        ' Marker names are rewritten from position on every pass, so they always match current
        ' order.
        CType(multiInputPort.UserObject, PortMarker).Name = String.Format("Input{0}", index)
      Next
    End Sub

    ''' <summary>
    ''' Only child elements named Port, in any case, are read. A missing Type yields "ERROR" and the
    ''' element is skipped. Inputs are added in document order, so their saved order is kept.
    ''' </summary>
    Protected Sub RestoreAllPorts(ByVal node As Xml.XmlNode, Optional ByVal notOutputStlye As Boolean = False)
      For Each portNode As Xml.XmlNode In node
        If portNode.Name.ToUpper = "Port".ToUpper Then
          If XMLLogicFileRoutines.GetAttribute_String(portNode, "Type", "ERROR") = "Input" Then
            Dim portMarker As New PortMarker With {.InternalExitPort = True}
            Dim partID As Integer = XMLLogicFileRoutines.GetAttribute_Integer(portNode, "PartID", -1)
            Dim newPort As InputPort = CreateInputPort(portMarker)
            newPort.PartID = partID
            AddInputPort(newPort, ShapeHeight)
          ElseIf XMLLogicFileRoutines.GetAttribute_String(portNode, "Type", "ERROR") = "Output" Then
            Dim portMarker As New PortMarker
            Dim partID As Integer = XMLLogicFileRoutines.GetAttribute_Integer(portNode, "PartID", -1)
            Dim pt As New PointF
            ' The output port's left edge is placed on the node's right edge, centred vertically
            ' within ShapeHeight.
            pt.X = (Me.Left + Me.Width)
            pt.Y = Me.Top + Convert.ToSingle(ShapeHeight / 2) - (PortHeight / 2)
            MakeOutputPort(pt, portMarker, notOutputStlye, partID)
          End If
        End If
      Next

    End Sub

    ''' <summary>
    ''' Ports without a UserObject are not written; AutoLinkingPort is created without one here.
    ''' Test mode also records name, position and link count.
    ''' </summary>
    Protected Sub StoreAllPorts(ByVal xmlWriter As Xml.XmlWriter, Optional ByVal testMode As Boolean = False)

      For Each Port As Northwoods.Go.GoPort In Ports
        If Port.UserObject IsNot Nothing Then
          xmlWriter.WriteStartElement("Port")

          If TypeOf Port Is InputPort Then
            xmlWriter.WriteAttributeString("Type", "Input")
            xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(Port.PartID))

            If testMode Then
              Dim portMarker As PortMarker = CType(Port.UserObject, PortMarker)
              xmlWriter.WriteAttributeString("Name", portMarker.Name)
              xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(Port.Left))
              xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(Port.Top))
            End If
          ElseIf TypeOf Port Is OutputPort Then
            xmlWriter.WriteAttributeString("Type", "Output")
            xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(Port.PartID))

            If testMode Then
              Dim portMarker As PortMarker = CType(Port.UserObject, PortMarker)
              xmlWriter.WriteAttributeString("Name", portMarker.Name)
              xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(Port.Left))
              xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(Port.Top))
            End If
          End If

          If testMode Then
            xmlWriter.WriteAttributeString("PortLinks", Xml.XmlConvert.ToString(CInt(Port.LinksCount)))
          End If
          xmlWriter.WriteEndElement()
        End If
      Next

    End Sub

    Private Function CreateAutoLinkingPort() As AutoLinkingPort
      Return New AutoLinkingPort
    End Function

#End Region

  End Class
End Namespace
