' Binds the DRALERIA screen's LEDs once its generated controls exist, then hands screen-disable
' decisions to the style check. The LED binding runs in the AutoGenControlsAdded handler. The base
' controller calls the disable check and the message overrides.
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' DRALERIA status screen. Its LEDs are bound by binary-point name, and the screen is disabled under
''' the tie-breaker style.
''' </summary>
Public Class MeterDraleriaStatusController
    Inherits AppMeterController

    ''' <summary>
    ''' Each control is matched to a bit index that App.Dac.BinaryPoints.GetBPI looks up by name.
    ''' SignalFbBitsCanModeFb and CanbusBitsModeFb are both bound to the CAN mode feedback point, so
    ''' those two LEDs always show the same bit.
    ''' </summary>
    Private Sub MeterDraleriaStatusController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        SetLEDBitNumber("SpeedBitsDemandFlMd", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_SPEED_DEMAND_FAIL_MODE_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsCanModeFb", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_CAN_MODE_FEEDBACK_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsCylCutout", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_CYLINDER_CUTOUT_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsEcuOvrdFb", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_ECU_OVERRIDE_FEEDBACK_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsExtStopActive", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_EXTERNAL_STOP_ACTIVE_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsSpeedDownIn", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_SPEED_DEC_FEEDBACK_STATUS_BIT"))
        SetLEDBitNumber("SignalFbBitsSpeedUpIn", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_SPEED_INC_FEEDBACK_STATUS_BIT"))
        SetLEDBitNumber("DiagBitsEcuShutdown", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_ADEC_MCS5_SHUTDOWN_FEEDBACK_BIT"))
        SetLEDBitNumber("CanbusBitsModeFb", App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_CAN_MODE_FEEDBACK_STATUS_BIT"))
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' The second, optional argument of IsFunctionDisabledbyStyle is omitted, so this check
        ' depends only on the TieBreaker style for the given data type.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker, , dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

End Class
