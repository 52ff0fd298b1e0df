Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects.GraphLinkTools

Namespace LogicInOuts

  ''' <summary>
  ''' Base class for logic elements that do not have a visible basic-ASCII program equivalent but
  ''' merely act as pass-thru connectors or labels.
  ''' </summary>
  <Serializable()> _
  Public MustInherit Class LogicPassThruInput
    Inherits LogicInOutsBase

#Region " Readonly Properties "

    ''' <summary>
    ''' This method is used to find the logic input port in Go ignoring any LogicPassThruInput and LogicPassThruOutput objects that are in between.
    ''' </summary>
    ''' <param name="offPageNames"> </param>
    ''' <returns></returns>
    Public Function GetActualLogicNodeInputPort(ByVal offPageNames As List(Of String)) As IGoPort
      ' Walks upstream from this connector to the port that really feeds it. It goes through the
      ' invisible port to the companion LogicPassThruOutput, then to whatever drives that output's
      ' InputPort. The name of each OffPageInput passed on the way is appended to the caller's
      ' offPageNames list.
      Dim ipp As IGoPort, opp As IGoPort, link As IGoLink, parentOutputConnector As LogicPassThruOutput
      Dim logicNodeInputPort As IGoPort = Nothing

      'Find invisible port on this object
      ipp = CType(FindChild("InvisiblePort"), IGoPort)
      parentOutputConnector = Nothing
      ' Each source link must come from a LogicPassThruOutput, because CType throws for any other
      ' node type. If there are several links, the last one wins.
      For Each link In ipp.SourceLinks
        parentOutputConnector = CType(link.FromNode, LogicPassThruOutput)
      Next
      ' With no companion linked to the invisible port, the result is Nothing.
      If (Not (parentOutputConnector Is Nothing)) Then
        opp = CType(parentOutputConnector.FindChild("InputPort"), IGoPort)
        For Each link In opp.SourceLinks
          logicNodeInputPort = link.FromPort
          ' OffPageInput inherits LogicPassThruInput, so an off-page input both records its name
          ' here and is followed further by the next check.
          If (TypeOf (logicNodeInputPort.Node) Is OffPageInput) Then
            offPageNames.Add(CType(logicNodeInputPort.Node, OffPageInput).PointName)
          End If
          If (TypeOf (logicNodeInputPort.Node) Is LogicPassThruInput) Then
            ' Recursion replaces the pass-thru's own port with the port found further upstream.
            ' With several source links, the last link's result is returned.
            logicNodeInputPort = CType(logicNodeInputPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(offPageNames)
          End If
        Next
      End If
      Return logicNodeInputPort

    End Function

    ''' <summary>
    ''' The list of wired logic-variables does not ever contain these elements in the ASCII logic program wizard.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Indicates if this object is supposed to have an input port on the left.
    ''' </summary>
    Protected Overrides ReadOnly Property HasInputPort() As Boolean
      Get
        ' No left-hand port; the only incoming connection arrives through the invisible port.
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Returns if this object has an invisible port somewhere on it that is usually used for connecting it to its "companion" connection.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

  End Class

  ''' <summary>
  ''' Base class for logic elements that do not have a visible basic-ASCII program equivalent but
  ''' merely act as pass-thru connectors or labels.
  ''' </summary>
  <Serializable()> _
Public MustInherit Class LogicPassThruOutput
    Inherits LogicInOutsBase

    ''' <summary>The hidden port that ties a pass-thru output to its connector.</summary>
    Public NotInheritable Class InvisiblePort
        Public Const FIND_CHILD_NAME As String = "InvisiblePort"
    End Class

#Region " Public Methods "

    ''' <summary>
    ''' Walks downstream from the invisible port to each companion LogicPassThruInput, then along
    ''' that connector's OutputPort links. Every LogicGate reached is appended together with the
    ''' PartID of the link into it. Chained pass-thru outputs are followed recursively.
    ''' </summary>
    Public Sub GetConnectedLogicGates(ByVal logicgates As List(Of LogicGatenLinkStructure))
      Dim inputPort As IGoPort
      Dim invisiblePort As IGoPort
      Dim link As IGoLink, link2 As IGoLink
      Dim connector As LogicPassThruInput
      Dim lgate As LogicComponents.LogicGate

      invisiblePort = CType(FindChild("InvisiblePort"), IGoPort)

      connector = Nothing

      For Each link In invisiblePort.DestinationLinks
        ' Every destination of the invisible port must be a LogicPassThruInput, because CType
        ' throws otherwise.
        connector = CType(link.ToNode, LogicPassThruInput)
        inputPort = CType(connector.FindChild("OutputPort"), IGoPort)
        For Each link2 In inputPort.DestinationLinks
          If (TypeOf (link2.ToNode) Is LogicComponents.LogicGate) Then
            lgate = CType(link2.ToNode, LogicComponents.LogicGate)
            ' A gate reached by two links is added twice, once for each link's PartID.
            logicgates.Add(New LogicGatenLinkStructure(lgate, CType(link2, GraphLink).PartID))
          ElseIf (TypeOf (link2.ToNode) Is LogicPassThruOutput) Then
            CType(link2.ToNode, LogicPassThruOutput).GetConnectedLogicGates(logicgates)
          End If
        Next
      Next

    End Sub

#End Region

#Region " Readonly Properties "

    ''' <summary>
    ''' The list of wired logic-variables does not ever contain these elements in the ASCII logic program wizard.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Indicates if this object is supposed to have an input port on the left.
    ''' </summary>
    Protected Overrides ReadOnly Property HasInputPort() As Boolean
      Get
        ' Upstream logic connects here, and GetActualLogicNodeInputPort reads this "InputPort"
        ' when walking back.
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Returns if this object has an invisible port somewhere on it that is usually used for connecting it to its "companion" connection.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

  End Class

End Namespace
