Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLinkTools
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Imports Northwoods.Go

Namespace LogicInOuts

   ''' <summary>
   ''' Sending end of a pass-through pair. Its visible InputPort takes the signal, and its hidden
   ''' port links to the LogicPassThruInput nodes that carry it on.
   ''' </summary>
   <Serializable()> _
   Friend MustInherit Class LogicPassThruOutput
      Inherits LogicPassThruNode

#Region "Construct and Initiate"

      Protected Sub New()
         ' Nothing needs to go here
      End Sub

#End Region

#Region "Public"
      ''' <summary>
      ''' Collects every LogicGate reached from this output, with the PartID of the link, following
      ''' further pass-through outputs. Results are appended; the list is not cleared.
      ''' </summary>
      Public Sub GetConnectedLogicGates(ByVal logicgates As List(Of LogicGatenLinkStructure))

         ' Get the current port -- the compound port
         Dim currentPort As IGoPort = DirectCast(Me.FindChild("InvisiblePort"), IGoPort)

         '  search the links attached ot this port
         For Each thisLink As IGoLink In currentPort.DestinationLinks
            ' Every destination of the hidden port must be a LogicPassThruInput, or the cast
            ' throws.
            Dim parentNode As LogicPassThruInput = DirectCast(thisLink.ToNode, LogicPassThruInput)

            ' We need to use the actual logicpassthru sub nodes as our root
            Dim outPort As IGoPort = DirectCast(parentNode.FindChild("OutputPort"), IGoPort)

            For Each thislink2 As IGoLink In outPort.DestinationLinks
               Dim graphLink As IGoLink = thislink2

               ' Is this an actual component?
               If TypeOf (graphLink.ToNode) Is LogicGate Then
                  Dim logicNode As LogicGate = DirectCast(graphLink.ToNode, LogicGate)
                  ' The link must be a GraphLink to supply its PartID.
                  logicgates.Add(New LogicGatenLinkStructure(logicNode, DirectCast(graphLink, GraphLink).PartID))

                  ' Check out the link -- is it to a LogicPassThruOutput?
               ElseIf TypeOf (graphLink.ToNode) Is LogicPassThruOutput Then
                  ' Recurses with the same list, so gates beyond the next pass-through land in one
                  ' result.
                  DirectCast(graphLink.ToNode, LogicPassThruOutput).GetConnectedLogicGates(logicgates)
               End If

            Next
         Next
      End Sub
#End Region

#Region "Protected Routines and Functions"

#Region "Protected Overrides Region"

      Protected Overrides ReadOnly Property HasInputPort() As Boolean
         Get
            Return True
         End Get
      End Property

      Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
         Get
            Return True
         End Get
      End Property


      ' Allow or disallow the start of a marquee selection, if inside this Part

      Public Overrides Function CanSelect() As Boolean
         ' HasInputPort is True here, so the base decides. The check matters only for a subclass
         ' that returns False.
         If HasInputPort = False Then
            Return False
         Else
            Return MyBase.CanSelect
         End If
      End Function

      Public Overrides Function GetInputPort() As IGoPort
         Return DirectCast(Me.FindChild("InputPort"), IGoPort)
      End Function

#End Region

#End Region

   End Class

End Namespace
