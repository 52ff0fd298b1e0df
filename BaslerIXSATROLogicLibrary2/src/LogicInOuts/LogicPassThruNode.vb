Imports System.Drawing

Imports Basler.TracerX
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Northwoods.Go

Namespace LogicInOuts

   ''' <summary>
   ''' Base for connectors that carry a signal unchanged, like a wire. They have no device point
   ''' index and show no logic state of their own.
   ''' </summary>
   <Serializable()> _
   Friend MustInherit Class LogicPassThruNode
      Inherits LogicInOutsBase

      ''' <summary>
      ''' Kept out of serialization; shared, so a deserialized copy still has it.
      ''' </summary>
      <NonSerialized()> _
      Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicPassThruNode")

      Public MustOverride Function GetInputPort() As IGoPort

#Region "Constructor"

      Protected Sub New()
      End Sub

#End Region

#Region "Protected Routines and Functions"

#Region "Protected Overrides"

      Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
         Get
            Return False
         End Get
      End Property

      Protected Overrides ReadOnly Property ShowLogicStateOnNode() As Boolean
         Get
            Return False
         End Get
      End Property

      Protected Overrides ReadOnly Property UserChangeableLogicState() As Boolean
         Get
            Return False
         End Get
      End Property

#End Region

#End Region

#Region "Public Routines and Functions"

#Region "Public Overrides"

      Public Overrides Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean)
         MyBase.InputPortLogicStateChanged(inputName, newLogicState)

         ' If we get here, we are changing the state of the output of this connector
         ' (Basically just passing the state thru, just like a "wire").

         Me.LogicStateChange()
      End Sub

      ''' <summary>
      ''' The label shows which real node port feeds this connector, or "NC" when nothing does.
      ''' Updates are suspended and undo is off meanwhile; the Finally restores both, also on the
      ''' early return.
      ''' </summary>
      Public Overrides Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False)
         Dim tm As Boolean = Document.SkipsUndoManager
         Document.SkipsUndoManager = True

         Try
            SuspendsUpdates = True

            ' Do we want to remove this now?
            If removeTestInfo = True Then
               Me.RemoveTestInfoLabel()
               Return
            End If

            Dim logicText As BaslerGoText = DirectCast(Me.FindChild("TestInfo"), BaslerGoText)

            If logicText Is Nothing Then
               Me.AddTestInfoLabel()
               logicText = DirectCast(Me.FindChild("TestInfo"), BaslerGoText)
            End If

            Dim theOutputPort As IGoPort = Me.GetValidOutputPort()

            If theOutputPort Is Nothing Then
               logicText.Text = "NC"
            Else
               Dim nodeOwner As BaslerGoNode = DirectCast(theOutputPort.Node, BaslerGoNode)
               Dim thisPortMarker As PortMarker = DirectCast(theOutputPort.UserObject, PortMarker)

               logicText.Text = BaslerGoNode.GetPortNodeName(nodeOwner, thisPortMarker)
            End If

            logicText.Visible = True
         Finally
            SuspendsUpdates = False
            Document.SkipsUndoManager = tm
         End Try
      End Sub

      ''' <summary>
      ''' Follows source links back through pass-through nodes until it reaches a port on a node
      ''' that is not a pass-through. Returns Nothing when a port in the chain has no source link.
      ''' </summary>
      Public Function GetValidOutputPort() As IGoPort
         Dim foundNextPassThru As Boolean = False
         Dim inputPort As IGoPort = Me.GetInputPort
         Dim nextPort As IGoPort = Nothing

         Do
            ' Only a single source link is followed.
            If inputPort.SourceLinksCount = 1 Then
               ' Each Node Type has the Linking features contained within a BaslerMarkers.LinkerMarker
               ' within the UserObject property.  If the Node is a "Pass Thru", the output port of
               ' that marker must be used as the nextPort so we can trace through all the pass thrus
               ' until we find a legitimate node or return back a Nothing value if there is no valid
               ' connection.
               For Each graphLink As IGoLink In inputPort.SourceLinks
                  nextPort = graphLink.FromPort
               Next

            ElseIf inputPort.SourceLinksCount > 1 Then
               ' More than one link is logged, and the walk ends with no port.
               log.ErrorFormat("The input port on node '{0}' with partID ({1}) has {2} graph links connected to it.", BaslerGoNode.GetPortNodeName(Me, DirectCast(inputPort.UserObject, PortMarker)), Me.PartID, inputPort.SourceLinksCount)
               nextPort = Nothing
               foundNextPassThru = True
            Else
               nextPort = Nothing
               foundNextPassThru = True
            End If

            ' A pass-through continues the walk from its own input port; any other node ends it.
            If nextPort IsNot Nothing AndAlso TypeOf nextPort.Node Is LogicPassThruNode Then
               inputPort = DirectCast(nextPort.Node, LogicPassThruNode).GetInputPort
            Else
               foundNextPassThru = True
            End If
         Loop While foundNextPassThru = False

         Return nextPort
      End Function

#End Region

#End Region

   End Class

End Namespace
