Imports Basler.IXSATRO.MainLibrary

Public Class GovernorBiasController
    Inherits AppController

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker) OrElse App.ActiveCCData.CCValue > 5
    End Function

    ''' <summary>
    ''' The CC check comes first, so when both conditions hold, the device-settings message is shown
    ''' instead of the TieBreaker one.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        If App.ActiveCCData.CCValue > 5 Then
            View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty)

        ElseIf FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker) Then
            View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty)
        End If
    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("PanelOutputType", AddressOf CheckOutputType)
        AddRule("PanelContactType", AddressOf CheckContactType)
        AddRule("LoadAnticipateEnable", AddressOf CheckLoadAnticipation)
        AddRule("kWIslandBaseLoadSource", AddressOf CheckkWIslandSetpointSource)
        AddRule("kWMainsParallelBaseLoadLevelSource", AddressOf CheckMainsParallelSetpointSource)
    End Sub

    ''' <summary>
    ''' Output type index 1 enables every loop and kW gain control and disables the contact type;
    ''' any other index does the reverse.
    ''' </summary>
    Private Sub CheckOutputType()
        Dim speedTrim As Boolean = GetSelectedIndex("PanelOutputType") = 1

        'If speedTrim is enabled, disable the Contact Output Type
        SetEnabled("PanelContactType", Not speedTrim)

        'Loop Gains group box
        SetEnabled("LoopSpeedTrim", speedTrim)
        SetEnabled("LoopKi", speedTrim)
        SetEnabled("LoopKd", speedTrim)
        SetEnabled("LoopTd", speedTrim)
        SetEnabled("LoopLoopGain", speedTrim)
        SetEnabled("LoopSpeedTrimSetPt", speedTrim)
        SetEnabled("LoopSpeedTrimDeadband", speedTrim)
        SetEnabled("LoopRemoteSpeedBias", speedTrim)
        SetEnabled("LoopRemoteSpdBiasPercent", speedTrim)
        'kW gains
        SetEnabled("kWGainsKi", speedTrim)
        SetEnabled("kWGainsKd", speedTrim)
        SetEnabled("kWGainsTd", speedTrim)
        SetEnabled("kWGainsLoopGain", speedTrim)
        SetEnabled("kWGainsKwParToMainsGain", speedTrim)
        SetEnabled("kWGainsSyncGain", speedTrim)

        ' Pulse fields depend on the output type as well as the contact type, so they are
        ' re-evaluated after every output type change.
        CheckContactType()
    End Sub

    Private Sub CheckContactType()
        ' Pulse interval and width stay editable only when contact type is not index 0 and output
        ' type is not index 1; for example, contact 1 with output 0 enables them.
        Dim pulse As Boolean = GetSelectedIndex("PanelContactType") = 0 Or GetSelectedIndex("PanelOutputType") = 1

        If pulse = True Then
            SetEnabled("PanelPulseInterval", False)
            SetEnabled("PanelPulseWidth", False)

        Else
            SetEnabled("PanelPulseInterval", True)
            SetEnabled("PanelPulseWidth", True)
        End If

    End Sub

    Private Sub CheckkWIslandSetpointSource()
        ' Index 0 enables the fixed level and disables the analog min and max; any other index
        ' swaps them.
        Dim value As Boolean = GetSelectedIndex("kWIslandBaseLoadSource") = 0

        SetEnabled("kWIslandBaseLoadLevel", value)
        SetEnabled("kWIslandBaseLoadAnalogMax", Not value)
        SetEnabled("kWIslandBaseLoadAnalogMin", Not value)

    End Sub

    Private Sub CheckMainsParallelSetpointSource()
        Dim value As Boolean = GetSelectedIndex("kWMainsParallelBaseLoadLevelSource") = 0

        SetEnabled("kwMainsBaseLoadLevel", value)
        SetEnabled("kwMainsBaseLoadAnalogMax", Not value)
        SetEnabled("kwMainsBaseLoadAnalogMin", Not value)

    End Sub

    Private Sub CheckLoadAnticipation()
        SetEnabled("LoadAnticipatePanel", GetChecked("LoadAnticipateEnable"))
    End Sub


End Class
