Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Northwoods.Go

Namespace LogicInOuts

   ''' <summary>
   ''' Receiving end of a pass-through pair. Its hidden port is linked from a LogicPassThruOutput,
   ''' and its visible OutputPort drives the next nodes.
   ''' </summary>
   <Serializable()> _
   Friend MustInherit Class LogicPassThruInput
      Inherits LogicPassThruNode

#Region "Constructor"

      Protected Sub New()
      End Sub

#End Region

#Region "Public Routines and Functions"

#Region "Public Methods"
      ''' <summary>
      ''' Walks back through pass-through pairs to the port that actually feeds this node. Names of
      ''' off-page inputs passed on the way are appended to offPageNames. Returns Nothing when no
      ''' output is linked to the hidden port.
      ''' </summary>
      Public Function GetActualLogicNodeInputPort(ByVal offPageNames As List(Of String)) As IGoPort
         ' Each Node Type has the Linking features contained within a BaslerMarkers.LinkerMarker
         ' within the UserObject property.  If the Node is a "Pass Thru", the output port of
         ' that marker must be used as input port for linking.

         ' This is the port we will use from looking back from this port to a real
         '  logic node
         Dim condenseInputPort As IGoPort = Nothing

         ' Start by locating the invisible port on this Node
         Dim invisibleOutPort As IGoPort = DirectCast(Me.FindChild("InvisiblePort"), IGoPort)

         ' Looking back, get the pass thru output connected to this node
         Dim logicOutput As LogicPassThruOutput = Nothing

         ' Every source of the hidden port must be a LogicPassThruOutput, or the cast throws. If
         ' there are several links, the last one is used.
         For Each thisLink As IGoLink In invisibleOutPort.SourceLinks
            logicOutput = DirectCast(thisLink.FromNode, LogicPassThruOutput)
         Next

         Dim outPort As IGoPort

         If logicOutput IsNot Nothing Then
            ' Get the input port of that node
            outPort = DirectCast(logicOutput.FindChild("InputPort"), IGoPort)

            ' Something should be coming int here 
            For Each link As IGoLink In outPort.SourceLinks
               ' If several links feed the output, the last one determines the result.
               condenseInputPort = link.FromPort

               ' Is it directly from an OffPageInput, if so there is a name we want
               If TypeOf condenseInputPort.Node Is OffPageInput Then
                  ' Names are added before going further back, so the nearest appears first.
                  offPageNames.Add(DirectCast(condenseInputPort.Node, OffPageInput).PointName)
               End If

               ' Is this input from another PassThruInput
               If TypeOf condenseInputPort.Node Is LogicPassThruInput Then

                  ' Keep digging back until we find a pass thru input
                  condenseInputPort = DirectCast(condenseInputPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(offPageNames)
               End If
            Next
         End If

         Return condenseInputPort
      End Function
#End Region

#End Region

#Region "Protected Routines and Functions"

#Region "Protected Methods"

#Region "Protected Overrides"
      Protected Overrides ReadOnly Property HasInputPort() As Boolean
         Get
            Return False
         End Get
      End Property

      Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' The hidden port stands in as the input, since this node has no visible input port.
      ''' </summary>
      Public Overrides Function GetInputPort() As IGoPort
         Return DirectCast(Me.FindChild("InvisiblePort"), IGoPort)
      End Function
#End Region

#End Region

#End Region

   End Class

End Namespace
