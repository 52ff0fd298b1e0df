' Walks a logic graph from a starting link, following links node to node until it reaches a node
' marked to be hopped, and returns the link leaving that node. HopThis resets the walk.
' TraceThisLink records each link: its in-link stack entry, traverse count, in-link traversals,
' and the buffer indexes it passes downstream. TraceAnOutLink chooses which out links to follow
' and recurses back into TraceThisLink. All these steps share the current from and to node, port
' and link markers through fields that SetMarkers overwrites for every link. At the end, values
' from the first link's from-node and from-port are copied onto the last from-node marker.
Option Strict Off
Option Explicit On

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Northwoods.Go
Imports System.Windows.Forms

Namespace LogicCompiler

Public Class LinkHopper
    ''' <summary>
    ''' Pass number for the current walk: a link whose TraverseCount is below it has not been
    ''' visited in this pass, so with TraverseNumber 3 a link at 2 is followed and set to 3.
    ''' </summary>
    Public TraverseNumber As Integer = 0
    ''' <summary>
    ''' Sentinel count given to links that leave an entry port, so they stay at or above any
    ''' TraverseNumber up to this value and are never followed again.
    ''' </summary>
    Public StopTraversing As Integer = 999999

    ''' <summary>
    ''' Reset to 1 by HopThis and lowered by one each time TraceAnOutLink finishes.
    ''' </summary>
    Private RecursiveTransversingCount As Integer = 1
    ''' <summary>
    ''' HopThis does not clear this, so it returns whatever link the walk last stored here.
    ''' </summary>
    Private NextVisibleLink As GraphLink
    Private FromNodeMarker As NodeMarker = Nothing
    ''' <summary>
    ''' These are set only while FromNodeMarker is Nothing. HopThis sets it back, so they come
    ''' from the first link of each walk.
    ''' </summary>
    Private SpoofedNodeMarker As NodeMarker
    ''' <summary>
    ''' These marker fields describe the link most recently passed to SetMarkers, and nested calls
    ''' overwrite them.
    ''' </summary>
    Private FromPortMarker As OutputPortMarker
    Private SpoofedPortMarker As OutputPortMarker
    Private ToNodeMarker As NodeMarker
    Private LinkMarker As LinkMarker

    'entry point for link hopping
    Public Function HopThis(ByVal link As GraphLink) As GraphLink
        ' FromNodeMarker must be Nothing before the first SetMarkers so that the spoofed markers
        ' are taken from this starting link.
        RecursiveTransversingCount = 1
        FromNodeMarker = Nothing
        TraceThisLink(link)
        SpoofNextVisibleLink()
        Return NextVisibleLink
    End Function
    Private Sub TraceThisLink(ByVal ThisLink As GraphLink)

        SetMarkers(ThisLink)
        ' Links with feedback entries are not pushed onto the to-node's in-link stack.
        If LinkMarker.Feedback.Count <= 0 Then
            ToNodeMarker.InLinkStack.Push(ThisLink)
        End If
        Dim LinkFromTrn As Integer = LinkMarker.TraverseCount

        Dim ThisFromPm As BasePortMarker = CType(ThisLink.FromPort.UserObject, BasePortMarker)
        ' Warns when a non-entry, non-feedback link goes from a higher programmable logic level to
        ' a lower one, for example from level 5 to level 3. The warning only reports and does not
        ' stop the walk.
        If Not ThisFromPm.EntryPort And LinkMarker.Feedback.Count <= 0 And FromNodeMarker.ProgrammableLogicLevel > ToNodeMarker.ProgrammableLogicLevel Then
            MessageBox.Show("On link # " & CStr(ThisLink.PartID) & " PL level decreased " & CStr(FromNodeMarker.ProgrammableLogicLevel) & " to " & CStr(ToNodeMarker.ProgrammableLogicLevel) & " node to node. " & CStr(CType(ThisLink.FromNode, GoNode).PartID) & " to " & CStr(CType(ThisLink.ToNode, GoNode).PartID), "Cross-Feedback Detection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Must run while the markers still describe ThisLink, before the loop and the recursion
        ' change them.
        MarkAndSavePath(ThisLink)

        Dim ThisToPm As BasePortMarker = CType(ThisLink.ToPort.UserObject, BasePortMarker)

        Dim OutStr As String = "Out Links-> "
        ' Passes this node's pass-through buffer index and this link's to-port buffered index on
        ' to every next node and to-port before any of them is walked.
        For Each OutLink As GraphLink In ThisLink.ToNode.DestinationLinks
            Dim LtNxt As GraphLink = CType(OutLink, GraphLink)
            OutStr = OutStr & LtNxt.PartID & ", "  'print debug
            Dim ToNodeMarkrTwo As NodeMarker = CType(LtNxt.ToNode.UserObject, NodeMarker)
            Dim ToPMTwo As BasePortMarker = CType(LtNxt.ToPort.UserObject, BasePortMarker)
            ToNodeMarkrTwo.PassThroughBufferIndex = ToNodeMarker.PassThroughBufferIndex
            ToPMTwo.BufferedToIndex = ThisToPm.BufferedToIndex
        Next
        TraceAnOutLink(ThisLink)
    End Sub

    Private Sub TraceAnOutLink(ByVal ThisLink As GraphLink)
        ' SetMarkers runs on every pass through the loop because a recursive TraceThisLink may
        ' have overwritten the shared marker fields.
        For Each Lk As Northwoods.Go.IGoLink In ThisLink.ToNode.DestinationLinks
            Dim OutLink As GraphLink = DirectCast(Lk, GraphLink)
            SetMarkers(OutLink)

            ' First branch: the out link has not been visited in this pass. Only the first such
            ' link is followed, whether it is hopped or traced.
            If LinkMarker.TraverseCount < TraverseNumber Then
                ' Here FromNodeMarker is the node both links meet at, so a hopped node ends the
                ' walk with OutLink as the result.
                If FromNodeMarker.HopThisNode Then
                    LinkMarker.TraverseCount = TraverseNumber
                    LinkMarker.Name = "Hopped Link"
                    NextVisibleLink = OutLink
                    Exit For
                Else
                    TraceThisLink(OutLink)
                    Exit For
                End If
            ElseIf Not FromPortMarker.TraversedThisLinkNumberYet(ThisLink.PartID) Then
                If FromNodeMarker.HopThisNode Then
                    LinkMarker.TraverseCount = TraverseNumber
                    LinkMarker.Name = "Hopped Link"
                    NextVisibleLink = OutLink

                    ' In this case the hopped link's to-port takes the buffered index from the
                    ' incoming link's to-port.
                    Dim MarkerPort As InputPortMarker = DirectCast(CType(ThisLink.ToPort.UserObject, BasePortMarker), InputPortMarker)
                    Dim LinkToPort As InputPortMarker = DirectCast(OutLink.ToPort.UserObject, InputPortMarker)
                    LinkToPort.BufferedToIndex = MarkerPort.BufferedToIndex

                    Exit For

                Else
                    ' Unlike the first branch there is no Exit For, so every qualifying visited
                    ' link is traced in turn.
                    TraceThisLink(OutLink)
                End If
            End If
        Next
        RecursiveTransversingCount -= 1
    End Sub

    Private Sub MarkAndSavePath(ByVal Link As GraphLink)
        ' A link already at StopTraversing keeps that value, and any other link is stamped with
        ' the current pass.
        If LinkMarker.TraverseCount <> StopTraversing Then
            LinkMarker.TraverseCount = TraverseNumber
        End If
        ' Links from entry ports are pinned at StopTraversing and record no in-link traversal.
        If FromPortMarker.EntryPort Then
            LinkMarker.TraverseCount = StopTraversing
            Exit Sub
        End If
        Dim nextNumber As Integer = -1   'meanings no links where found on that port marker so thats bad.
        Try
            ' Records the PartID of the link on top of the from-node's in-link stack. If Peek or
            ' the cast throws, -29 is recorded instead.
            nextNumber = CType(FromNodeMarker.InLinkStack.Peek, GraphLink).PartID  'Peek will throw an exception if their are no links on the stack
            FromPortMarker = CType(Link.FromPort.UserObject, OutputPortMarker)
        Catch ex As Exception
            nextNumber = -29
        End Try
        FromPortMarker.InLinkTraversals.Add(nextNumber)
    End Sub

    ''' <summary>
    ''' Pushes ThisLink onto its to-node's in-link stack (even feedback links) and returns the first
    ''' outgoing link not yet visited in this pass, or Nothing if every out link has TraverseCount
    ''' at or above TraverseNumber.
    ''' </summary>
    Public Function GetNonTraversedOutLink(ByVal ThisLink As GraphLink) As GraphLink
        Dim nd As Northwoods.Go.IGoNode = ThisLink.ToNode
        Dim thisNodeMarker As NodeMarker = CType(nd.UserObject, NodeMarker)
        thisNodeMarker.IsToNode = False
        thisNodeMarker.InLinkStack.Push(ThisLink)
        Dim outStr As String = "Out Links-> "

        For Each Lk As Northwoods.Go.IGoLink In nd.DestinationLinks
            Dim Lnk As GraphLink = DirectCast(Lk, GraphLink)
            Dim TLm As LinkMarker = CType(Lnk.UserObject, LinkMarker)
            If TLm.TraverseCount < TraverseNumber Then
                Return Lnk
            End If
        Next
        Return Nothing
    End Function

    Private Sub SetMarkers(ByVal thisLink As GraphLink)
        ' Captured only on the first call after HopThis, because the next line makes
        ' FromNodeMarker non-Nothing.
        If FromNodeMarker Is Nothing Then
            SpoofedNodeMarker = CType(thisLink.FromNode.UserObject, NodeMarker)
            SpoofedPortMarker = CType(thisLink.FromPort.UserObject, OutputPortMarker)
        End If
        ' Each link marks its from-node as not a to-node and its to-node as a to-node, so a node's
        ' IsToNode reflects its role in the last link handled.
        FromNodeMarker = CType(thisLink.FromNode.UserObject, NodeMarker)
        FromNodeMarker.IsToNode = False
        FromPortMarker = CType(thisLink.FromPort.UserObject, OutputPortMarker)
        ToNodeMarker = CType(thisLink.ToNode.UserObject, NodeMarker)
        ToNodeMarker.IsToNode = True
        LinkMarker = CType(thisLink.UserObject, LinkMarker)
    End Sub

    Private Sub SpoofNextVisibleLink()
        ' Writes onto the from-node of the link SetMarkers handled last. The level, buffer index
        ' and position come from the starting link's from side, and spoofedNodeLCM is copied from
        ' the starting node's own spoofedNodeLCM.
        With FromNodeMarker
            .spoofedPLL = SpoofedNodeMarker.ProgrammableLogicLevel
            .spoofedNodeLCM = SpoofedNodeMarker.spoofedNodeLCM
            .SpoofedPortBuffIndex = SpoofedPortMarker.BufferedToIndex
            .spoofedPortPosition = SpoofedPortMarker.Position
        End With
    End Sub


End Class 'LinkHopper
End Namespace
