Namespace LogicCompiler2
    ''' <summary>
    ''' Class used to decode PLC Code and make it into Q Code.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class PLCDecoder
        Private _deviceName As String
        Private _logicPLCCodeVersion As String
        Private _bpiData As BPICollection
        ''' <summary>
        ''' Creates a new PLC decoder.
        ''' </summary>
        ''' <param name="deviceName"></param>
        ''' <param name="logicPLCCodeVersion"></param>
        ''' <param name="bpiData"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal deviceName As String, ByVal logicPLCCodeVersion As String, ByVal bpiData As BPICollection)
            _deviceName = deviceName
            _logicPLCCodeVersion = logicPLCCodeVersion
            _bpiData = bpiData
        End Sub

        ''' <summary>
        ''' Decodes the Logic Symbol PLC code into valid equations to the Q.
        ''' </summary>
        ''' <param name="plcCode">The PLC code to decode to equations.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GenerateEquations(ByVal plcCode As String) As String
            Return DecodePLC(plcCode)
        End Function

        ''' <summary>
        ''' Rebuilds equations by substitution from the output back to the inputs. Every node is
        ''' written as " line_node " with a space on both sides, because all matching is plain
        ''' String.Replace on that padded token.
        ''' </summary>
        Private Function DecodePLC(ByVal plc As String) As String
            Dim outputPLCCode As String = ""
            Dim tmpEquations As New List(Of String)
            ' Start parsing out the equations and create the PLC code.
            Try
                ' Check for an empty PLC
                If plc <> "" Then
                    If plc.LastIndexOf(";") >= 0 Then
                        ' Drops anything after the final ';'. Split then leaves an empty last
                        ' piece, so Length - 2 is the last section. Example: "a;b;c;" splits into
                        ' 4 pieces and piece 2 is the output line.
                        plc = plc.Substring(0, plc.LastIndexOf(";") + 1)
                    End If
                    ' Each section of PLC code is defined by a semicolon
                    ' The lines relevant to tracking nodes start at line 3 (2 in a base 0 array) with the last line 0 to (total number of line -2) 
                    For i As Integer = plc.Split(";"c).Length - 2 To 2 Step -1
                        ' Because comments also start with a semicolon, the split function will make these blank lines. We"re not interested in them.
                        If plc.Split(";"c)(i) <> "" AndAlso plc.Split(";"c)(i)(0) <> ";" Then
                            ' Check to see if the last line is the output.
                            If i = plc.Split(";"c).Length - 2 Then
                                ' This line will be an output line which has different formatting.
                                ' We"ll only need the activation function for it.
                                Dim outputLine() As String = plc.Split(";"c)(i).Split(":"c)
                                ' Output line fields are split on ':'; entries of field 2 and
                                ' field 1 are paired by position, so field 1 needs at least as
                                ' many entries as field 2.
                                Dim inputSource() As String = outputLine(2).Split(","c)
                                Dim destinationSource() As String = outputLine(1).Split(","c)
                                ' We only care about the input and the destination information.
                                For j As Integer = 0 To inputSource.Length - 1
                                    ' Both sides carry label i so the preceding line can
                                    ' substitute into either side.
                                    tmpEquations.Add(String.Format(" {2}_{0} = {2}_{1} ", inputSource(j), destinationSource(j), i))
                                Next
                                Continue For
                            End If
                            ' One line can hold several sections separated by '|'; each is applied
                            ' in turn to all equations collected so far.
                            For Each plcLineSection As String In plc.Split(";"c)(i).Split("|"c)
                                Dim curLineElements() As String = plcLineSection.Split(":"c)
                                Select Case curLineElements(0).Trim
                                    Case "BUF" ' Take the source and map it to its destinations.
                                        Dim inputSource() As String = curLineElements(2).Split(","c)
                                        ' Only renames: each field-2 name seen at line i + 1
                                        ' becomes the field-1 name at line i, paired by position.
                                        Dim destinationSource() As String = curLineElements(1).Split(","c)
                                        For m As Integer = 0 To inputSource.Length - 1
                                            For n As Integer = 0 To tmpEquations.Count - 1
                                                ' We are matching the destination with the input of the later equations.
                                                tmpEquations(n) = tmpEquations(n).Replace(String.Format(" {1}_{0} ", inputSource(m), i + 1), String.Format(" {1}_{0} ", destinationSource(m), i))
                                            Next
                                        Next
                                    Case "NOT" ' Invert the input source and map it to its destination.
                                        Dim inputSource As String = curLineElements(2)
                                        Dim destinationSource As String = curLineElements(1)
                                        ' Wraps the single field-1 node, for example "/( 4_a )",
                                        ' and puts that in place of the field-2 token from line i
                                        ' + 1.
                                        destinationSource = String.Format("/( {1}_{0} )", destinationSource, i)
                                        For n As Integer = 0 To tmpEquations.Count - 1
                                            ' We are matching the destination with the input of the later equations.
                                            tmpEquations(n) = tmpEquations(n).Replace(String.Format(" {1}_{0} ", inputSource, i + 1), String.Format(" {0} ", destinationSource))
                                        Next
                                    Case "ORG" ' OR all destinations together in a group.
                                        HandleGate(curLineElements, "+", tmpEquations, i)
                                    Case "AND" ' AND all destinations together in a group.
                                        HandleGate(curLineElements, "*", tmpEquations, i)
                                    Case "XOR" ' XOR all destinations together in a group.
                                        HandleGate(curLineElements, "^", tmpEquations, i)
                                    Case "1NA" ' AND all destinations together in a group and invert the source.
                                        HandleGate(curLineElements, "*", tmpEquations, i, True)
                                    Case "2NO" ' Nor all destinations together in a group.
                                        HandleGate(curLineElements, "+", tmpEquations, i, True)
                                    Case "3XN" ' XNor all destinations together in a group.
                                        HandleGate(curLineElements, "^", tmpEquations, i, True)
                                    Case "PUT" ' Pickup timer.
                                        HandleTimers(curLineElements, "PUT", tmpEquations, i)
                                    Case "DOT" ' Dropoff timer.
                                        HandleTimers(curLineElements, "DOT", tmpEquations, i)
                                    Case "REP" ' Repeating timer.
                                        HandleTimers(curLineElements, "REP", tmpEquations, i)
                                    Case "FEP" ' Fixed repeating timer.
                                        HandleTimers(curLineElements, "FEP", tmpEquations, i)
                                    Case "SPL" ' Set latch.
                                        HandleLatch(curLineElements, "SetL", tmpEquations, i)
                                    Case "RPL" ' Reset latch.
                                        HandleLatch(curLineElements, "ResetL", tmpEquations, i)
                                    Case "CNT" ' Counter.
                                        HandleCounter(curLineElements, "Count", tmpEquations, i)
                                    Case Else
                                        ' An unknown command ends decoding and returns this
                                        ' message in place of the equations rather than throwing.
                                        Return String.Format("Cannot Handle {0}", curLineElements(0).Trim)
                                End Select
                            Next
                        End If
                    Next
                    ' Remove the line indicators
                    For i As Integer = plc.Split(";"c).Length - 1 To 0 Step -1
                        For j As Integer = 0 To tmpEquations.Count - 1
                            tmpEquations(j) = tmpEquations(j).Replace(String.Format("{0}_", i), "")
                        Next
                    Next
                End If

                ' Replace the node names with their BPI names.
                For i As Integer = 0 To tmpEquations.Count - 1
                    For Each bpiItem As BPICollection.BPIDataItem In _bpiData.BPIDataItems
                        ' Matches only whole padded tokens, so index 3 is not replaced inside 13.
                        ' Every BPI item is scanned for every equation.
                        tmpEquations(i) = tmpEquations(i).Replace(String.Format(" {0} ", bpiItem.DataBaseData.BinaryPointIndex), String.Format(" {0} ", bpiItem.PointName))
                    Next
                Next

                ' Make a string out of the equations.
                For Each item As String In tmpEquations
                    outputPLCCode += item & vbCrLf
                Next
            Catch ex As Exception
                ' Code that cannot be parsed returns the error in place of the equations.
                outputPLCCode = ex.Message & vbCrLf & ex.StackTrace
            End Try
            Return outputPLCCode
        End Function

        ''' <summary>
        ''' Handles when a gate is encountered (and, or, xor, nand, nor, nxor).
        ''' </summary>
        ''' <param name="splitsection">The section of the PLC code that is to be translated into an equation.</param>
        ''' <param name="operation">The operation to apply to the splitsection.</param>
        ''' <param name="currentlist">The list of equations that the operation will be applied to.</param>
        ''' <param name="currentline">The current line that the PLC code is resovled to.</param>
        ''' <param name="IsNotGate">Boolean value that contains whether the operation should be inverted.</param>
        ''' <remarks></remarks>
        Private Shared Sub HandleGate(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer, Optional ByVal IsNotGate As Boolean = False)
            ' Get the destination and the source.
            Dim destinationSource As String = splitsection(2)
            ' Field 1 holds the comma-separated inputs at this line, field 2 the single output
            ' name that line currentline + 1 refers to.
            Dim inputSource() As String = splitsection(1).Split(","c)
            ' Set the default operator portion (leave beginning blank for now)
            Dim currentOperator As String = "" ' The first character for the default is always invisible and a space.
            ' Set the individual portion of the operator
            For Each strval As String In inputSource
                currentOperator = String.Format("{0} {1}_{2} {3}", currentOperator, currentline, strval, operation)
            Next
            ' Set the beginning portion of the operator.
            Dim currentInverter As String
            If IsNotGate Then
                currentInverter = "/" ' For gates it is only a NOT.
            Else
                currentInverter = ""
            End If
            ' Place the beginning on the current operator (only take from the first symbol since we are in a group).
            ' We actually took everything including it but we"ll just trim that off. This makes it easier when a "&" is a part of the node name.
            ' What would happen is that it would convert it to a group instead of a single node.
            currentOperator = String.Format("{0}( {1} )", currentInverter, currentOperator.Trim(operation.ToCharArray))
            ' Join all the destinations to the OR element if we have multiple outputs. 
            ' Replace the destination portion with what it"s ORing with.
            For i As Integer = 0 To currentlist.Count - 1
                ' Every occurrence in every equation is replaced, so an output feeding several
                ' places gets the whole expression copied into each.
                currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, destinationSource), String.Format(" {0} ", currentOperator))
            Next
        End Sub

        ''' <summary>
        ''' Handles when a counter is encountered.
        ''' </summary>
        ''' <param name="splitsection">The section of the PLC code that is to be translated into an equation.</param>
        ''' <param name="operation">The operation to apply to the splitsection.</param>
        ''' <param name="currentlist">The list of equations that the operation will be applied to.</param>
        ''' <param name="currentline">The current line that the PLC code is resovled to.</param>
        ''' <remarks></remarks>
        Private Shared Sub HandleCounter(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
            ' Get the destination and the source.
            Dim destinationSource As String = splitsection(2)
            ' Needs at least three inputs (up, down, reset) and a field 3 instance number;
            ' otherwise an IndexOutOfRangeException ends decoding.
            Dim inputSource() As String = splitsection(1).Split(","c)
            ' Set the default operator portion (leave beginning blank for now)
            Dim currentOperator As String = String.Format("{0}{1}( Up: ", operation, splitsection(3).Trim(";"c))
            ' Set the individual portion of the operator
            Dim up As String = String.Format("{1}_{2} ", currentOperator, currentline, inputSource(0))
            Dim down As String = String.Format("Down: {1}_{2} ", currentOperator, currentline, inputSource(1))
            Dim reset As String = String.Format("Reset: {1}_{2}", currentOperator, currentline, inputSource(2))
            currentOperator &= up & down & reset
            ' Place ending on the current operator (only take from the first symbol since we are grouped, but not really. 
            ' Also add the instance of the symbol to make each instance unique.
            ' We actually took everything including it but we"ll just trim that off. This makes it easier when a "&" is a part of the node name.
            ' What would happen is that it would convert it to a group instead of a single node.
            currentOperator = String.Format("{0} )", currentOperator)
            ' Join all the destinations to the counter element. 
            ' Replace the destination portion with what it"s ORing with.
            For i As Integer = 0 To currentlist.Count - 1
                currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, destinationSource), String.Format(" {0} ", currentOperator))
            Next
        End Sub

        ''' <summary>
        ''' Handles when a latch is encountered.
        ''' </summary>
        ''' <param name="splitsection">The section of the PLC code that is to be translated into an equation.</param>
        ''' <param name="operation">The operation to apply to the splitsection.</param>
        ''' <param name="currentlist">The list of equations that the operation will be applied to.</param>
        ''' <param name="currentline">The current line that the PLC code is resovled to.</param>
        ''' <remarks></remarks>
        Private Shared Sub HandleLatch(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
            ' Get the destination and the source.
            Dim destinationSource As String = splitsection(2)
            ' Needs two inputs, set then reset. Field 3 is not read, so latch text carries no
            ' instance number: "SetL( Set: 4_a Reset: 4_b )".
            Dim inputSource() As String = splitsection(1).Split(","c)
            ' Set the default operator portion (leave beginning blank for now)
            Dim currentOperator As String = String.Format("{0}( Set: ", operation)
            ' Set the individual portion of the operator
            Dim [set] As String = String.Format("{1}_{2} ", currentOperator, currentline, inputSource(0))
            Dim reset As String = String.Format("Reset: {1}_{2}", currentOperator, currentline, inputSource(1))
            currentOperator &= [set] & reset
            ' Place ending on the current operator (only take from the first symbol since we are grouped, but not really. 
            ' Also add the instance of the symbol to make each instance unique.
            ' We actually took everything including it but we"ll just trim that off. This makes it easier when a "&" is a part of the node name.
            ' What would happen is that it would convert it to a group instead of a single node.
            currentOperator = String.Format("{0} )", currentOperator)
            ' Join all the destinations to the counter element. 
            ' Replace the destination portion with what it"s ORing with.
            For i As Integer = 0 To currentlist.Count - 1
                currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, destinationSource), String.Format(" {0} ", currentOperator))
            Next
        End Sub

        ''' <summary>
        ''' Handles when a timer is encountered.
        ''' </summary>
        ''' <param name="splitsection">The section of the PLC code that is to be translated into an equation.</param>
        ''' <param name="operation">The operation to apply to the splitsection.</param>
        ''' <param name="currentlist">The list of equations that the operation will be applied to.</param>
        ''' <param name="currentline">The current line that the PLC code is resovled to.</param>
        ''' <remarks></remarks>
        Private Shared Sub HandleTimers(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
            ' Get the destination and the source.
            Dim destinationSource As String = splitsection(2)
            Dim inputSource() As String = splitsection(1).Split(","c)
            ' Set the default operator portion (leave beginning blank for now)
            Dim currentOperator As String = String.Format("{0}{1}( ", operation, splitsection(3).Trim(";"c))
            ' Set the individual portion of the operator
            For Each strval As String In inputSource
                currentOperator = String.Format("{0} {1}_{2}", currentOperator, currentline, strval)
            Next
            ' Place ending on the current operator (only take from the first symbol since we are grouped, but not really. 
            ' Also add the instance of the symbol to make each instance unique.
            ' We actually took everything including it but we"ll just trim that off. This makes it easier when a "&" is a part of the node name.
            ' What would happen is that it would convert it to a group instead of a single node.
            currentOperator = String.Format("{0} )", currentOperator)
            ' Join all the destinations to the counter element. 
            ' Replace the destination portion with what it"s ORing with.
            For i As Integer = 0 To currentlist.Count - 1
                currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, destinationSource), String.Format(" {0} ", currentOperator))
            Next
        End Sub
    End Class
End Namespace
