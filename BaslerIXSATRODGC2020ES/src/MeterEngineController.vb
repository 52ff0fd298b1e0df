' Enables the coolant level, DefTank1Level and DefTank2Level controls only when EcuSupport holds
' under actual settings. It also shows the engine oil pressure with the regional decimal
' separator.
Option Strict On

Imports Basler.IXSATRO.DataLibrary

Public Class MeterEngineController
  Inherits AppMeterController

#Region "Methods"

  Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
    Select Case ctl.Name
      Case DGC2020ES.EcuCoolantLevelCtlName,
        DGC2020ES.DefTank1Level,
        DGC2020ES.DefTank2Level
        ' Without ECU support these three controls are forced off; with it they still go through
        ' the base enable rules.
        If DGC2020ES.EcuSupport(SettingsCollection.SettingCollectionTypeEnum.Actual) Then
          MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
        Else
          ctl.Enabled = False ' Disable ECU control
        End If
      Case Else
        MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
    End Select
  End Sub

#End Region

#Region "Event Handlers"

  Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    Dim meterValue = CType(View.ControlTable("EngOilPressure"), CustomControls.BaslerMeterValue)
    Dim decSep = Utilities.FormatUtils.GetRegionalDecimalSeparator()
    If decSep <> "." Then
      meterValue.Value = meterValue.Value.Replace(".", decSep)
    End If
  End Sub

#End Region

End Class
