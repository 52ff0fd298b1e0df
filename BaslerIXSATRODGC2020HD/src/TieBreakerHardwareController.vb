' Shows the hardware settings of tie breaker 1 or 2, chosen by the view name suffix, and enables
' the screen only when the plugin reports that breaker as configured. After each controls refresh
' and each selection change, UpdateControlStates re-applies the enabled states. Pulse times follow
' the contact type, and the power-side settings follow the mains tie side.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class TieBreakerHardwareController
    Inherits BaseBreakerHardwareController

#Region "Private Members"
    Private _mode As TieBreaker
#End Region

#Region "Nested Types"
    Private Enum TieBreaker
        TieBreaker1 = 0
        TieBreaker2 = 1
    End Enum
#End Region

    Private Sub TieBreakerHardwareController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateControlStates()
        UpdateBreakerConfig()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Select Case _mode
            Case TieBreaker.TieBreaker1
                Return Not Plugin.TieBreakerConfigured()
            Case TieBreaker.TieBreaker2
                Return Not Plugin.TieBreaker2Configured()
            Case Else
                Return False
        End Select
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

#Region "Protected Function Overrides"
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Only the suffix "1" selects tie breaker 1; any other suffix selects tie breaker 2. _mode
        ' is set before MyBase.Initialize so it already holds the right breaker if the base calls
        ' FunctionDisabledCheck.
        _mode = If(viewNameSuffix = "1", TieBreaker.TieBreaker1, TieBreaker.TieBreaker2)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        ' Control states are refreshed first, from the newly selected indexes.
        UpdateControlStates()
        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub
#End Region

    Private Sub UpdateControlStates()
        Dim tieBkrConfigured As Boolean = False
        Select Case _mode
            Case TieBreaker.TieBreaker1
                tieBkrConfigured = Plugin.TieBreakerConfigured
            Case TieBreaker.TieBreaker2
                tieBkrConfigured = Plugin.TieBreaker2Configured
        End Select

        'Enable or disable the entire screen according to required settings and/or enabled state of breaker
        SetEnabledAllControls(tieBkrConfigured)

        If tieBkrConfigured Then
            'If device is configured to use a breaker, reset states of these controls
            SetEnabled(New String() {"TieBkrOpenPulseTime", "TieBkrClosePulseTime"}, GetSelectedIndex("TieBkrContactType") = 0)
            SetEnabled(New String() {"TieBkrPositivePowerSign", "TieBkrSyncAdjustSide", "TieBkrPowerMeasurementSide"}, GetSelectedIndex("TieBkrMainsTieSide") = 0)
        End If
    End Sub
End Class
