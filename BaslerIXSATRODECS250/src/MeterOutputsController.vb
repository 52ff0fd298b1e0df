' Links the watchdog and contact-output LEDs to device bits, and hides outputs beyond the number
' the unit's style supports. Descriptions come from the shared output label list, which is indexed
' from zero, while the controls are numbered from one.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterOutputsController
  Inherits BaseMeterOutputsGenController
#Region "Fields"
  Private _decs250 As IDECS_250
#End Region

#Region "Overloaded Methods"
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _decs250 = CType(app, IDECS_250)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Overrides Sub MeterOutputsController_autoGenControlsAdded()
    CType(AutoGenView.ControlTable("Watchdog"), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_WATCHDOGOUTPUT")

    For i As Integer = 0 To IoGenApp.NumOutputs - 1
      ' Output i+1 takes the i-th entry of OutputBits.
      CType(AutoGenView.ControlTable(String.Format("Output{0}", i + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.OutputBits.ToArray()(i)
    Next

  End Sub

  Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
    SetDescription(String.Format("Output{0}", outputNum + 1), outputNum, IoGenApp.OutputLabels)
  End Sub

  Private Sub MeterOutputsController_ControlsUpdated(ByVal init As Boolean) Handles Me.ControlsUpdated
    For i As Integer = 1 To IoGenApp.NumOutputs
      ' Visibility is recalculated on every update; for example, with NumOutputsByStyle of 3,
      ' Output1 to Output3 are shown and any later outputs are hidden.
      CType(AutoGenView.ControlTable(String.Format("Output{0}", i)), BaslerLEDAndLabel).Visible = (i <= _decs250.NumOutputsByStyle)
    Next
  End Sub
#End Region
End Class
