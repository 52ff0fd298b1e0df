' Translates between three-character PLC codes, the LogicComponentMnemonics enum and readable
' component names, and classifies counters and timers. PLCCodeToLCMEnum and LcmEnumToPLCCode are
' inverses for the fifteen coded gate kinds. The exception is HardwareOrGate, which also maps to
' "ORG" and reads back as OrGate, so a round trip loses that distinction. The string overload of
' IsCounterTimerWhatever goes through PLCCodeToLCMEnum before the enum check, so both overloads
' agree for every recognised code.
Namespace BaslerMarkers

    ''' <summary>
    ''' All members are Shared and the class keeps no state.
    ''' </summary>
    Public Class LogicComponentHelpers

#Region "Enumerations"
#End Region

#Region "Enumeration Conversion - PLC Codes LCM vs LogicCompMnemonic"

        ''' <summary>
        ''' Converts the Ravel LCM codes (the first three letters of the component type - i.e. 'AND') to the corresponding LogicCompMnemonic.
        ''' </summary>
        ''' <param name="lcm">The LCM to convert.</param>
        ''' <returns>The matching LogicComponentMnemonics value, or the default value if the code is not recognized.</returns>
        Public Shared Function PLCCodeToLCMEnum(ByVal lcm As String) As LogicComponentMnemonics

                ' The whole argument must equal a code, so padded text such as " AND" matches no
                ' case and the function falls out without a Return, yielding the enum's zero
                ' value. A Nothing argument compares equal to the empty string and likewise
                ' matches nothing.
                Select Case lcm
                    Case "AND"
                        Return LogicComponentMnemonics.AndGate
                    Case "BUF"
                        Return LogicComponentMnemonics.Buffer
                    Case "ORG"
                        Return LogicComponentMnemonics.OrGate
                    Case "NOT"
                        Return LogicComponentMnemonics.NotGate
                    Case "XOR"
                        Return LogicComponentMnemonics.XOrGate
                    Case "CNT"
                        Return LogicComponentMnemonics.Counter
                    Case "PUT"
                        Return LogicComponentMnemonics.PickupTimer
                    Case "DOT"
                        Return LogicComponentMnemonics.DropOutTimer
                    Case "FEP"
                        Return LogicComponentMnemonics.FallingEdge
                    Case "REP"
                        Return LogicComponentMnemonics.RisingEdge
                    Case "SPL"
                        Return LogicComponentMnemonics.SetPriorityLatch
                    Case "RPL"
                        Return LogicComponentMnemonics.ResetPriorityLatch
                    ' The three codes beginning with a digit map to the negated gates. They have
                    ' to stay in step with the matching cases in LcmEnumToPLCCode.
                    Case "1NA"
                        Return LogicComponentMnemonics.NAndGate
                    Case "2NO"
                        Return LogicComponentMnemonics.NOrGate
                    Case "3XN"
                        Return LogicComponentMnemonics.XNOrGate
                End Select

        End Function

        ''' <summary>
        ''' Converts a LogicCompMnemonic to the corresponding Ravel LCM code.
        ''' </summary>
        ''' <param name="lcm">The enum to convert.</param>
        ''' <returns>The three letter Ravel LCM code.</returns>
        Public Shared Function LcmEnumToPLCCode(ByVal lcm As LogicComponentMnemonics) As String
            Select Case lcm
                Case LogicComponentMnemonics.AndGate
                    Return "AND"

                Case LogicComponentMnemonics.Buffer
                    Return "BUF"

                ' HardwareOrGate shares the "ORG" code, so PLCCodeToLCMEnum("ORG") returns OrGate,
                ' never HardwareOrGate.
                Case LogicComponentMnemonics.OrGate, LogicComponentMnemonics.HardwareOrGate
                    Return "ORG"

                Case LogicComponentMnemonics.NotGate
                    Return "NOT"

                Case LogicComponentMnemonics.XOrGate
                    Return "XOR"

                Case LogicComponentMnemonics.Counter
                    Return "CNT"

                Case LogicComponentMnemonics.PickupTimer
                    Return "PUT"

                Case LogicComponentMnemonics.DropOutTimer
                    Return "DOT"

                Case LogicComponentMnemonics.FallingEdge
                    Return "FEP"

                Case LogicComponentMnemonics.RisingEdge
                    Return "REP"

                Case LogicComponentMnemonics.SetPriorityLatch
                    Return "SPL"

                Case LogicComponentMnemonics.ResetPriorityLatch
                    Return "RPL"

                Case LogicComponentMnemonics.NAndGate
                    Return "1NA"

                Case LogicComponentMnemonics.NOrGate
                    Return "2NO"

                Case LogicComponentMnemonics.XNOrGate
                    Return "3XN"

                ' Any other member, such as OffPageInput or FixedOne, gives "ERR", which
                ' PLCCodeToLCMEnum does not recognise.
                Case Else ' Return the default if there is no exact match.
                    Return ("ERR")
            End Select

        End Function

        ''' <summary>
        ''' Converts a LogicCompMnemonic to a more recognizable name.
        ''' </summary>
        ''' <param name="lcm">The enum to convert.</param>
        ''' <returns>The converted name.</returns>
        Public Shared Function LcmEnumToName(ByVal lcm As LogicComponentMnemonics) As String
            Select Case lcm
                Case LogicComponentMnemonics.AndGate
                    Return "AND"

                Case LogicComponentMnemonics.Buffer
                    Return "Buffer"

                Case LogicComponentMnemonics.OrGate
                    Return "OR"

                ' Unlike the PLC code mapping, the readable names keep HardwareOrGate distinct
                ' from OrGate.
                Case LogicComponentMnemonics.HardwareOrGate
                    Return "Hardware OR"

                Case LogicComponentMnemonics.NotGate
                    Return "NOT"

                Case LogicComponentMnemonics.XOrGate
                    Return "XOR"

                Case LogicComponentMnemonics.Counter
                    Return "Counter"

                Case LogicComponentMnemonics.PickupTimer
                    Return "PickUp Timer"

                Case LogicComponentMnemonics.DropOutTimer
                    Return "Drop Out Timer"

                Case LogicComponentMnemonics.FallingEdge
                    Return "Falling Edge"

                Case LogicComponentMnemonics.RisingEdge
                    Return "Rising Edge"

                Case LogicComponentMnemonics.SetPriorityLatch
                    Return "Set Priority Latch"

                Case LogicComponentMnemonics.ResetPriorityLatch
                    Return "Reset Priority Latch"

                Case LogicComponentMnemonics.NAndGate
                    Return "NAND"

                Case LogicComponentMnemonics.NOrGate
                    Return "NOR"

                Case LogicComponentMnemonics.XNOrGate
                    Return "XNOR"

                ' Unmapped members give "Error" here, not the "ERR" used for PLC codes.
                Case Else
                    Return ("Error")
            End Select
        End Function

#End Region

        ''' <summary>
        ''' For example, "CNT" converts to Counter and gives True, and "AND" converts to AndGate and
        ''' gives False. An unrecognised code is judged by whatever the enum's zero value is.
        ''' </summary>
        Public Shared Function IsCounterTimerWhatever(ByVal LCM As String) As Boolean
            Dim enumLCM As LogicComponentMnemonics = PLCCodeToLCMEnum(LCM)
            Return IsCounterTimerWhatever(enumLCM)
        End Function

        Public Shared Function IsCounterTimerWhatever(ByVal LCMenum As LogicComponentMnemonics) As Boolean
            ' Or evaluates all three comparisons. The result is True for exactly Counter,
            ' DropOutTimer and PickupTimer.
            If LCMenum = LogicComponentMnemonics.Counter Or _
               LCMenum = LogicComponentMnemonics.DropOutTimer Or _
               LCMenum = LogicComponentMnemonics.PickupTimer Then

                Return True
            Else
                Return False
            End If

        End Function


    End Class

End Namespace
