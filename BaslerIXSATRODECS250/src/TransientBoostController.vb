Imports Basler.IXSATRO.MainLibrary

Public Class TransientBoostController
    Inherits AppController

    Private Const TRANSIENT_BOOST_ENABLE As String = "TransientEnable"

    Private Sub _TransientBoostController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule(TRANSIENT_BOOST_ENABLE, AddressOf BoostSettingsEnable)
    End Sub

    Private Sub BoostSettingsEnable()

        ' All six controls take the checkbox's current state together, whether that state is on or
        ' off.
        SetEnabled(New String() {"TransientBoostClearVoltDly", "TransientBoostClearVoltThld", _
                                  "TransientBoostFaultCurrent", "TransientBoostFaultVoltage", _
                                  "TransientBoostMinDuration", "TransientBoostVoltSetLevel"}, GetChecked(TRANSIENT_BOOST_ENABLE))

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DECS_TransientBoost)

    End Function
End Class
