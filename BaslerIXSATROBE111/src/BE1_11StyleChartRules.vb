''' <summary>
''' Answers yes/no questions about a style number by asking StyleParser which style chart options
''' are selected, with some answers also gated on the active CC number. Every member is shared and
''' keeps no state, so callers pass App.ActiveCCData.CCValue and App.StyleNumber on each call and
''' use the result to enable or show controls. HasMultipleSetsOfCTs builds on
''' HasMultipleSetsOfPhaseCTs, and HasExtraInputs builds on IsCaseJ.
''' </summary>
Public Class BE1_11StyleChartRules
    Public Shared Function HasExtraInputs(activeCCNumber As Integer, styleNumber As String) As Boolean

        ' Extra inputs need CC 13 or higher, Case J and alarm contact option 3 or 4; any other
        ' combination returns False.
        If activeCCNumber >= 13 Then
            If IsCaseJ(styleNumber) AndAlso StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.AlarmContact_3_NormallyOpen10Inputs, BE1_11Style.AlarmContact_4_NormallyCLosed10Inputs) Then
                Return True
            End If
        End If

        Return False

    End Function

    Public Shared Function HasMultipleSetsOfCTs(activeCCNumber As Integer, styleNumber As String) As Boolean

        ' The transformer application option is enough on its own; otherwise the answer falls
        ' through to the phase CT rule.
        If StyleParser.IsStyleSelected(styleNumber, BE1_11Style.Application_T_Transformer) Then
            Return True
        End If

        Return HasMultipleSetsOfPhaseCTs(activeCCNumber, styleNumber)

    End Function

    Public Shared Function HasMultipleSetsOfPhaseCTs(activeCCNumber As Integer, styleNumber As String) As Boolean

        ' From CC 8 up, phase CT option 2 or 6 is enough. Below 8, Case J is also required, so CC
        ' 7 with option 2 in a case other than J returns False.
        If activeCCNumber >= 8 Then
            If StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) Then
                Return True
            End If
        Else
            If StyleParser.IsStyleSelected(styleNumber, BE1_11Style.Case_J_VerticalMount) Then
                If StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) Then
                    Return True
                End If
            End If
        End If

        Return False

    End Function

    Public Shared Function HasMultipleSetsOfGroundCTs(activeCCNumber As Integer, styleNumber As String) As Boolean

        ' Uses the same CC 8 threshold and Case J gate as the phase rule, applied to ground CT
        ' options D, E, F and G.
        If activeCCNumber >= 8 Then
            If StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal) Then
                Return True
            End If
        Else
            If StyleParser.IsStyleSelected(styleNumber, BE1_11Style.Case_J_VerticalMount) Then
                If StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal) Then
                    Return True
                End If
            End If
        End If

        Return False

    End Function

    Public Shared Function IsCaseJ(ByVal styleNumber As String) As Boolean
        Return StyleParser.IsStyleSelected(styleNumber, BE1_11Style.Case_J_VerticalMount)
    End Function

    Public Shared Function IsDNPEnabled(styleNumber As String) As Boolean
        ' True when any of the three DNP Ethernet options or the DNP RS-485 option is selected.
        Return StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.Ethernet_3_DNP30WithBestNetPlus, BE1_11Style.Ethernet_4_ModbusTCPANDDNP30WithBestNetPlus, BE1_11Style.Ethernet_6_DNPand61850Hidden, BE1_11Style.RS485Port_D_DNP30)
    End Function

    Public Shared Function IsDNPEnabledOverEthernetAndRS485(stylenumber As String) As Boolean

        ' True only when a DNP Ethernet option is selected together with RS-485 option N. The
        ' RS-485 DNP option alone never satisfies this rule.
        If StyleParser.IsAnyStyleSelected(stylenumber, BE1_11Style.Ethernet_3_DNP30WithBestNetPlus, BE1_11Style.Ethernet_4_ModbusTCPANDDNP30WithBestNetPlus, BE1_11Style.Ethernet_6_DNPand61850Hidden) AndAlso StyleParser.IsStyleSelected(stylenumber, BE1_11Style.RS485Port_N_None) Then
            Return True
        End If
        Return False

    End Function

    Public Shared Function Is61850Enabled(styleNumber As String) As Boolean
        Return StyleParser.IsAnyStyleSelected(styleNumber, BE1_11Style.Ethernet_5_61850, BE1_11Style.Ethernet_6_DNPand61850Hidden)
    End Function

End Class
