Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Northwoods.Go

Namespace BaslerGoObjects
    Friend Class GraphLinkTools


#Region "Link Validation"

        ''' <summary>
        ''' This conditional support for the CanLinkTo methods of the ports.
        ''' </summary>
        ''' <param name="fromPort">The port of the link starts from this port.</param>
        ''' <param name="toPort">The port to check if you can link to this port.</param>
        ''' <param name="linkPartID">Optional PartID of the link to skip</param>
        ''' <returns>True if a valid link can be made, false if not.</returns>
        ''' <remarks>This should not be used as a general case condition for which
        ''' ports can be connected by links because some more specialized ones have
        ''' been added to the InputPort class CanLinkTo method.</remarks>
        Public Shared Function IsValidLink(fromPort As IGoPort, toPort As IGoPort, Optional linkPartID As Integer = -1) As Boolean
            Dim isValid As Boolean = True

            If fromPort Is Nothing OrElse toPort Is Nothing Then
                isValid = False
            Else
                ' Multi-Link check for logic components - only single link allowed into their input ports
                If (TypeOf toPort Is AutoLinkingPort OrElse TypeOf toPort Is InputPort) AndAlso TypeOf toPort.Node Is LogicGate Then
                    ' A port on a LogicGate is judged only by the multi-link check. The later
                    ' branches, including the auto fixed logic rule, are never reached for gate
                    ' inputs.
                    isValid = LogicGateMultiLinkCheck(CType(toPort.Node, LogicGate), fromPort, linkPartID)

                ElseIf TypeOf toPort Is InputPort AndAlso CType(toPort, InputPort).AllowAutoFixedLogic Then
                    ' Part of required auto logic implementation - except Buffer and Latches inputs EN/Dis do not follow
                    ' the standard that a link from a fixed logic 0/1 can not be manipulated.
                    If CType(toPort, InputPort).LinksCount = 1 AndAlso TypeOf fromPort.Node Is FixedInput Then
                        ' Only a second FixedInput is refused. A link from any other node is
                        ' accepted, and InputPort.OnLinkChanged then removes the fixed input
                        ' placeholder.
                        isValid = False
                    End If

                ElseIf TypeOf toPort.Node Is CtrlRelayOutput AndAlso TypeOf fromPort.Node Is CtrlRelayInput Then
                    ' Make sure that a Control reset input can not be directly linked to a control relay coil output
                    isValid = False

                ElseIf TypeOf toPort.Node Is OffPageOutput AndAlso TypeOf fromPort.Node Is OffPageInput Then
                    ' Make sure a user can not accidentally link an Offpage input back into an Offpage output
                    isValid = False

                ElseIf TypeOf toPort.Node Is LogicPassThruOutput Then
                    ' Handle Pass-Thru output connected to Gate |-------------|   |---------|
                    ' Any number of output pass-thrus can be linked to a Gate |  Logic    |   |         |
                    ' but the real gate must be checked for multiple links  --> | Gate      |-->| Output  |
                    ' |-------------|   | Pass-Thru |
                    Dim passThruOutput = CType(toPort.Node, LogicPassThruOutput)
                    ' Each gate reached through the pass-thru is checked with its own link to
                    ' skip. The first gate that fails makes the whole link invalid.
                    Dim gateList As New List(Of LogicGatenLinkStructure)
                    Dim linkStructure As LogicGatenLinkStructure
                    passThruOutput.GetConnectedLogicGates(gateList)

                    For Each linkStructure In gateList
                        If Not LogicGateMultiLinkCheck(linkStructure.LogicGate, fromPort, linkStructure.SkipLinkID) Then
                            isValid = False
                            Exit For
                        End If
                    Next
                End If
            End If

            Return isValid
        End Function

        ''' <summary>
        ''' Returns False if the gate already has an input fed from the same source as fromPort.
        ''' Same source means the same BinaryPointIndex, the same port, or a shared off-page name.
        ''' Only input ports holding exactly one link are inspected. A gate with no inputs always
        ''' passes.
        ''' </summary>
        Public Shared Function LogicGateMultiLinkCheck(logicGate As LogicGate, fromPort As IGoPort, Optional linkPartID As Integer = -1) As Boolean
            Dim isValid As Boolean = True

            If logicGate.InputPorts.Count > 0 Then
                Dim testBinaryPointIndex As Integer = -1
                Dim testOffpageNames As New List(Of String)
                Dim bIsOffpageConnection As Boolean

                ' Handle Pass-Thru input connected to Gate |-------------|   |---------|
                ' Any number of input pass-thrus can be linked to a Gate  |  Logic    |   |         |
                ' but only one actual output can feed into the gate     <--| Gate      |<--| Output  |
                ' |-------------|   | Pass-Thru |
                If TypeOf fromPort.Node Is OffPageInput Then testOffpageNames.Add(CType(fromPort.Node, OffPageInput).PointName)
                ' A pass-thru input is replaced by the real output port it forwards, and the
                ' off-page names met on the way are added to the list. The result can be Nothing.
                If TypeOf fromPort.Node Is LogicPassThruInput Then fromPort = CType(fromPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(testOffpageNames)

                ' -1 means no binary point index is known for the new source.
                If fromPort IsNot Nothing Then testBinaryPointIndex = CType(fromPort, OutputPort).BinaryPointIndex

                ' Go through all of the input ports on the gate and see if there are
                ' already links connected to the from port.
                For intCount As Integer = 0 To logicGate.InputPorts.Count - 1
                    ' Ports are looked up by child name. A name with no matching child is skipped.
                    Dim gateInputPort As IGoPort = TryCast(CType(logicGate, GoGroup).FindChild(logicGate.InputPorts(intCount).InputChildName), IGoPort)
                    If gateInputPort IsNot Nothing AndAlso gateInputPort.LinksCount = 1 Then
                        For Each existingLink In gateInputPort.Links
                            ' With the default -1 every existing link counts. Otherwise the link
                            ' being relinked is left out so it cannot conflict with itself.
                            If linkPartID = -1 OrElse CType(existingLink, GraphLink).PartID <> linkPartID Then
                                Dim linkFromPort As IGoPort = existingLink.FromPort
                                ' Get binary pt index of existing link's output port
                                Dim linkFromBinaryPointIndex As Integer = -1

                                ' Handle Pass-Thru input connected to Gate |-------------|   |---------|
                                Dim linkFromOffpageNames As New List(Of String)
                                If TypeOf linkFromPort.Node Is OffPageInput Then linkFromOffpageNames.Add(CType(linkFromPort.Node, OffPageInput).PointName)
                                If TypeOf linkFromPort.Node Is LogicPassThruInput Then
                                    linkFromPort = CType(linkFromPort.Node, LogicPassThruInput).GetActualLogicNodeInputPort(linkFromOffpageNames)
                                End If
                                ' This is reset for each existing link, so it describes only the
                                ' link under examination.
                                bIsOffpageConnection = (linkFromOffpageNames.Count > 0)

                                If linkFromPort IsNot Nothing Then linkFromBinaryPointIndex = CType(linkFromPort, OutputPort).BinaryPointIndex

                                ' If we have a BinaryPointIndex for the existing link (an output port into the Gate),
                                ' then not allowed to add new link if it goes to the same point.
                                If testBinaryPointIndex <> -1 Then
                                    ' Example: a new source with index 12 and an existing link
                                    ' from index 12 is rejected.
                                    If linkFromBinaryPointIndex = testBinaryPointIndex Then
                                        isValid = False
                                        ' This leaves only the loop over this port's links. The
                                        ' outer loop goes on, but nothing sets isValid back to
                                        ' True.
                                        Exit For
                                    End If

                                Else ' The output binary pt index of the link is unknown,
                                    ' it could be coming from stkin, etc.
                                    ' Check if its OK to add a new link.

                                    If fromPort Is Nothing Then
                                        ' When the new source could not be resolved to a port, a
                                        ' shared off-page name is the only reason to reject it.
                                        If bIsOffpageConnection Then
                                            If OffPageNameCheck(testOffpageNames, linkFromOffpageNames) Then
                                                isValid = False
                                                Exit For
                                            End If
                                        End If

                                    ElseIf linkFromPort Is fromPort Then
                                        ' Not allowed to add a new link from the same fromport.
                                        isValid = False
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            Return isValid
        End Function

        ''' <summary>
        ''' Used in validating links when passthru ports are being checked
        ''' </summary>
        ''' <returns>True if next Addition stage Offpage input name exists in the Offpage output names.</returns>
        ''' <remarks></remarks>
        Private Shared Function OffPageNameCheck(fromPortOPNames As List(Of String), linkFromPortOPNames As List(Of String)) As Boolean
            ' Returns True if any name appears in both lists. An empty list on either side gives
            ' False.
            Dim bFound As Boolean = False

            For Each opName As String In fromPortOPNames
                If linkFromPortOPNames.Contains(opName) Then
                    bFound = True
                    Exit For
                End If
            Next

            Return bFound
        End Function

        ''' <summary>
        ''' This structure holds the link/port to skip and the logicgate being evaluated.
        ''' Used for branching from passthru input.
        ''' </summary>
        Public Structure LogicGatenLinkStructure
            ''' <summary>
            ''' SkipLinkID is passed on as linkPartID, so -1 skips no link.
            ''' </summary>
            Public LogicGate As LogicGate
            Public SkipLinkID As Integer

            Public Sub New(logicGate As LogicGate, skipLinkID As Integer)
                Me.LogicGate = logicGate
                Me.SkipLinkID = skipLinkID
            End Sub
        End Structure

#End Region 'Link Validation

    End Class
End Namespace
