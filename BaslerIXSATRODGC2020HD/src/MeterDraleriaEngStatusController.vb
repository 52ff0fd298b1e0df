' Binds six engine status LEDs to binary points looked up by name once the base controller has
' added its generated controls. The screen is gated on the ENGINE_ECU_FAULTS function style for
' the given settings type, and the tie-breaker disabled message is shown when that check reports
' the function disabled.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' DRALERIA Engine Status Metering Controller.
''' </summary>
Public Class MeterDraleriaEngStatusController
  Inherits AppMeterController

  ''' <summary>
  ''' Constructor
  ''' </summary>
  Public Sub New()
    MyBase.new()
  End Sub

  Private Sub MeterDraleriaEngStatusController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    SetLEDBitNumber("DraleriaEngStatusCylinderCutout", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_CYLINDER_CUTOUT_STATUS_BIT"))
    ' The ECU shutdown LED reads an ADEC_MCS5 point, while the other five LEDs use BP-prefixed
    ' names.
    SetLEDBitNumber("DraleriaEngStatusEcuShutdown", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_ADEC_MCS5_SHUTDOWN_FEEDBACK_BIT"))
    SetLEDBitNumber("DraleriaEngStatusEngRunning", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_ENGINE_RUNNING_STATUS_BIT"))
    SetLEDBitNumber("DraleriaEngStatusLoadGenOn", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOAD_GEN_ON_STATUS_BIT"))
    SetLEDBitNumber("DraleriaEngStatusPreheatTempNotReached", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_PREHEAT_TEMP_NOT_REACHED_STATUS_BIT"))
    SetLEDBitNumber("DraleriaEngStatusPrimingPumpOn", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_PRIMING_PUMP_ON_STATUS_BIT"))
  End Sub

  Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
    ' Gating uses ENGINE_ECU_FAULTS rather than the ENGINE_ECU_ALARMS function used by the alarms
    ' screen, so the two screens are disabled independently.
    Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ENGINE_ECU_FAULTS, , dataType)
  End Function


  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Me.View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
  End Sub
End Class
