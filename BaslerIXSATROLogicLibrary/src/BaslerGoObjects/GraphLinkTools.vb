' Decides whether a proposed link between two ports may be drawn, chiefly by refusing a link that
' would give a logic gate the same signal on two of its inputs. IsValidLink branches on the target
' node: gate inputs go to LogicGateMultiLinkCheck, relay and off-page output-from-input pairs are
' refused, and a pass-through output is checked against every gate it reaches.
' LogicGateMultiLinkCheck reduces the new source and each existing source to a binary point index,
' a set of off-page point names, or the port itself, resolving pass-through inputs back to their
' actual port first. OffPageNameCheck compares the name sets.
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Namespace BaslerGoObjects
    Public Class GraphLinkTools
        ''' <summary>
        ''' Pairs a gate with the PartID of one link that the multi-link check must ignore, so that
        ''' link is not counted as an existing connection of the gate.
        ''' </summary>
        Public Structure LogicGatenLinkStructure
            Public LogicGate As LogicGate
            Public SkipLinkID As Integer
            Public Sub New(ByVal logicGate As LogicGate, ByVal skipLinkID As Integer)
                Me.LogicGate = logicGate
                Me.SkipLinkID = skipLinkID
            End Sub
        End Structure
        ''' <summary>
        ''' A linkPartID of -1 skips no link. A missing port on either end gives False, and a target
        ''' node that matches none of the branches below is allowed.
        ''' </summary>
        Public Shared Function IsValidLink(ByVal fromPort As IGoPort, ByVal toPort As IGoPort, Optional ByVal linkPartID As Integer = -1) As Boolean
            Dim returnValue As [Boolean] = True
            If fromPort Is Nothing OrElse toPort Is Nothing Then
                returnValue = False
                Return returnValue
            End If
            ' Only AutoLinkingPort or InputPort children of a LogicGate are checked for duplicate
            ' sources.
            If (TypeOf toPort Is AutoLinkingPort OrElse TypeOf toPort Is InputPort) AndAlso TypeOf toPort.Node Is LogicGate Then
                Dim logicGate As LogicGate = DirectCast(toPort.Node, LogicGate)
                returnValue = LogicGateMultiLinkCheck(logicGate, fromPort, linkPartID)
            ElseIf TypeOf toPort.Node Is CtrlRelayOutput AndAlso TypeOf fromPort.Node Is CtrlRelayInput Then
                Return False
                'Relay output cannot feed back into relay input
            ElseIf TypeOf toPort.Node Is OffPageOutput AndAlso TypeOf fromPort.Node Is OffPageInput Then
                ' An off-page output may not be fed from an off-page input.
                Return False
            ElseIf TypeOf toPort.Node Is LogicPassThruOutput Then
                ' One conflicting gate is enough to refuse the link. A pass-through output that
                ' reaches no gates leaves the result True.
                Dim passthruOutput As LogicPassThruOutput = DirectCast(toPort.Node, LogicPassThruOutput)
                Dim connectedGates As New List(Of LogicGatenLinkStructure)()
                passthruOutput.GetConnectedLogicGates(connectedGates)
                For Each connectedSkipLogicGate As LogicGatenLinkStructure In connectedGates
                    If Not LogicGateMultiLinkCheck(connectedSkipLogicGate.LogicGate, fromPort, connectedSkipLogicGate.SkipLinkID) Then
                        returnValue = False
                        Exit For
                    End If
                Next
            End If
            Return returnValue
        End Function
        ''' <summary>
        ''' Example: input B of a gate already has one link from an output with BinaryPointIndex 5,
        ''' and the new fromPort also has index 5, so the result is False. A gate with no input
        ''' ports returns True.
        ''' </summary>
        Public Shared Function LogicGateMultiLinkCheck(ByVal logicGate As LogicGate, ByVal fromPort As IGoPort, Optional ByVal linkPartID As Integer = -1) As Boolean
            Dim returnValue As [Boolean] = True

            If logicGate.InputPorts.Count <= 0 Then
                Return returnValue
            End If

            Dim fromPortBIPointIndex As Integer = -1

            Dim fromPortOPNames As New List(Of String)()

            If TypeOf fromPort.Node Is OffPageInput Then
                ' Off-page names are collected before pass-through resolution, and
                ' GetActualLogicNodeInputPort receives the same list to add to. Its result may be
                ' Nothing, and the source is then compared by off-page names only.
                fromPortOPNames.Add(DirectCast(fromPort.Node, OffPageInput).PointName)
            End If

            If TypeOf fromPort.Node Is LogicPassThruInput Then
                fromPort = DirectCast(fromPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(fromPortOPNames)
            End If

            If fromPort IsNot Nothing Then
                ' The resolved source is read as an OutputPort for its binary point index. The
                ' index stays -1 when the source resolved to Nothing.
                fromPortBIPointIndex = DirectCast(fromPort, OutputPort).BinaryPointIndex
            End If

            For i As Integer = 0 To logicGate.InputPorts.Count - 1
                ' Only inputs with exactly one link are compared. Unlinked inputs, and inputs
                ' holding several links, are passed over.
                Dim childPort As IGoPort = TryCast(logicGate.FindChild(logicGate.InputPorts(i).InputChildName), IGoPort)
                If childPort IsNot Nothing AndAlso childPort.LinksCount = 1 Then
                    For Each link As IGoLink In childPort.Links
                        ' The link whose PartID matches linkPartID is ignored, so an existing link
                        ' is not counted as a clash with itself.
                        If linkPartID <> -1 AndAlso DirectCast(link, GraphLink).PartID = linkPartID Then
                            Continue For
                        End If
                        Dim linkFromPort As IGoPort = link.FromPort
                        Dim linkFromPortBIPointIndex As Integer = -1

                        Dim linkFromPortOPNames As New List(Of String)()
                        Dim hasOPFromPort As Boolean

                        If TypeOf linkFromPort.Node Is OffPageInput Then
                            linkFromPortOPNames.Add(DirectCast(linkFromPort.Node, OffPageInput).PointName)
                        End If

                        If TypeOf linkFromPort.Node Is LogicPassThruInput Then
                            linkFromPort = DirectCast(linkFromPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(linkFromPortOPNames)
                        End If

                        ' This flag marks that the existing link's source chain produced at least
                        ' one off-page name.
                        If linkFromPortOPNames.Count > 0 Then
                            hasOPFromPort = True
                        Else
                            hasOPFromPort = False
                        End If

                        If linkFromPort IsNot Nothing Then
                            linkFromPortBIPointIndex = DirectCast(linkFromPort, OutputPort).BinaryPointIndex
                        End If

                        'Both ports are from same binary point
                        If fromPortBIPointIndex <> -1 Then
                            ' Once the new source has a binary point index, only the index
                            ' decides. A match refuses the link, and Continue For otherwise skips
                            ' the name and identity tests. Exit For leaves only the inner loop,
                            ' but returnValue is never set back to True, so False stands.
                            If fromPortBIPointIndex = linkFromPortBIPointIndex Then
                                returnValue = False
                                Exit For
                            End If
                            Continue For
                        End If
                        'Both ports have same offpage point binding
                        If (fromPort Is Nothing) AndAlso hasOPFromPort Then
                            ' This test runs only when the new source resolved to Nothing. If it
                            ' collected no names, OffPageNameCheck returns False.
                            If OffPageNameCheck(fromPortOPNames, linkFromPortOPNames) Then
                                returnValue = False
                                Exit For
                            End If
                            Continue For
                        End If
                        'Both ports are from same source
                        If fromPort IsNot Nothing AndAlso fromPort Is linkFromPort Then
                            ' This test is reached only when the new source's binary point index
                            ' is -1, so the ports are compared by reference.
                            returnValue = False
                            Exit For
                        End If
                    Next
                End If
            Next


            Return returnValue
        End Function
        ''' <summary>
        ''' Returns True on the first name the two lists share. An empty first list gives False.
        ''' </summary>
        Private Shared Function OffPageNameCheck(ByVal fromPortOPNames As List(Of String), ByVal linkFromPortOPNames As List(Of String)) As Boolean
            Dim returnValue As Boolean = False
            For Each testName As String In fromPortOPNames
                If linkFromPortOPNames.Contains(testName) Then
                    returnValue = True
                    Exit For
                End If
            Next
            Return returnValue
        End Function
    End Class

End Namespace
