' Ties the enabled state of six transient boost settings to whether TransientEnable is checked,
' through a rule keyed to that control and registered once the generated controls are added.
Imports Basler.IXSATRO.MainLibrary

Public Class TransientBoostController
    Inherits AppController

#Region " Base Controller "

    Private Sub _TransientBoostController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("TransientEnable", AddressOf BoostSettingsEnable)
    End Sub

    Private Sub BoostSettingsEnable()
        ' Unchecking TransientEnable disables all six fields together, and checking it enables
        ' them again.
        SetEnabled(New String() {"TransientBoostClearVoltDly", "TransientBoostClearVoltThld", _
                                 "TransientBoostFaultCurrent", "TransientBoostFaultVoltage", _
                                 "TransientBoostMinDuration", "TransientBoostVoltSetLevel"}, GetChecked("TransientEnable"))

    End Sub

#End Region

End Class
