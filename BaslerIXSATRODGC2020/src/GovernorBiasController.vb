Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class GovernorBiasController
    Inherits AppController

#Region "Handlers"

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded

        'Output Type
        AddRule("OutputType", AddressOf CheckOutputType)
        AddRule("ContactType", AddressOf CheckContactType)

    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'Remote Speed Bias
        SetEnabled("RemoteSpdBias", AEM.AemEnabled OrElse Dgc2020.LoadSharingEnabled)
        SetEnabled("RemoteSpdBiasPercent", AEM.AemEnabled OrElse Dgc2020.LoadSharingEnabled)
    End Sub

#End Region

#Region "Private Methods"

    Private Sub CheckOutputType()
        ' Output index 1 enables the trim and loop controls and disables ContactType; index 0 does
        ' the reverse.
        Dim outputType As Boolean = (GetSelectedIndex("OutputType") = 1)

        SetEnabled("ContactType", Not outputType)
        SetEnabled("SpeedTrim", outputType)
        SetEnabled("TrimDeadband", outputType)
        SetEnabled("LoopKi", outputType)
        SetEnabled("LoopKd", outputType)
        SetEnabled("LoopTd", outputType)
        SetEnabled("LoopGain", outputType)
        SetEnabled("SpeedTrimSetPt", outputType)
        SetEnabled("kWKi", outputType)
        SetEnabled("kWKd", outputType)
        SetEnabled("kWTd", outputType)
        SetEnabled("kWLoopGain", outputType)
        SetEnabled("kWParMainsGain", outputType)

        ' Called last because the pulse controls depend on both lists, and the enabled state of
        ' ContactType has just changed.
        CheckContactType()
    End Sub


    Private Sub CheckContactType()
        Dim isPulseType As Boolean = (GetSelectedIndex("ContactType") = 0)
        Dim isSpeedTrim As Boolean = (GetSelectedIndex("OutputType") = 1)
        ' Pulse timing is editable only when ContactType is not at index 0 and OutputType is not
        ' at 1. For example, contact index 1 with output index 0 enables it.
        If (isPulseType OrElse isSpeedTrim) Then
            SetEnabled("PulseInterval", False)
            SetEnabled("PulseWidth", False)
        Else
            SetEnabled("PulseInterval", True)
            SetEnabled("PulseWidth", True)
        End If
    End Sub

#End Region

End Class
