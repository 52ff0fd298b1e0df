' Keeps the OEL voltage dv/dt level control enabled only while the OEL voltage dv/dt enable
' checkbox is checked. The rule is registered with AddRule against the enable control and is
' re-applied after every controls refresh. The screen is shown disabled when the device style
' turns off the summing point OEL and takeover function.
Imports Basler.IXSATRO.MainLibrary

Public Class SummingPointController
    Inherits AppController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Private Sub SummingPointController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("OELVoltagedvdtEnable", AddressOf InternalEnable)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SummingPointOELAndTakeover)
    End Function

    Private Sub InternalEnable()
        SetEnabled("OELVoltagedvdtLevel", GetChecked("OELVoltagedvdtEnable"))
    End Sub

    Private Sub SummingPointController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        InternalEnable()
    End Sub
End Class
