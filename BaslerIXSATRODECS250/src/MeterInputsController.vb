' Links the contact-input LEDs to device bits and shows only as many inputs as the connected
' unit's style provides. Initialize stores the application as IDECS_250 before base
' initialization, so the ControlsUpdated handler can read the style-based count. Start and Stop
' use named bit points, and Input1 to InputN take bits in order from the shared input bit list;
' all of these LEDs are set to red when active.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterInputsController
  Inherits BaseMeterInputsGenController

#Region "Fields"
  Private _decs250 As IDECS_250
#End Region

#Region "Overloaded Methods"
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' This is set before MyBase.Initialize so the field is ready for the ControlsUpdated handler.
    _decs250 = CType(app, IDECS_250)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()
    SetActiveColorToRed("Start")
    SetActiveColorToRed("Stop")
    CType(AutoGenView.ControlTable("Start"), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTINPUTS_STARTINPUT")
    CType(AutoGenView.ControlTable("Stop"), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTINPUTS_STOPINPUT")

    For i As Integer = 0 To IoGenApp.NumInputs - 1
      SetActiveColorToRed(String.Format("Input{0}", i + 1))
      ' Input i+1 takes the i-th entry of InputBits, so that list must hold at least NumInputs
      ' entries.
      CType(AutoGenView.ControlTable(String.Format("Input{0}", i + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.InputBits.ToArray()(i)
    Next

  End Sub

  Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
    SetDescription(String.Format("Input{0}", inputNum + 1), inputNum)
  End Sub

  Private Sub MeterInputsController_ControlsUpdated(ByVal init As Boolean) Handles Me.ControlsUpdated
    ' For example, if NumInputsByStyle is 4 and NumInputs is 7, Input5 to Input7 are hidden;
    ' otherwise every input is made visible again.
    If _decs250.NumInputsByStyle < IoGenApp.NumInputs Then
      For i As Integer = _decs250.NumInputsByStyle + 1 To IoGenApp.NumInputs
        CType(AutoGenView.ControlTable(String.Format("Input{0}", i)), BaslerLEDAndLabel).Visible = False
      Next
    Else
      For i As Integer = 1 To IoGenApp.NumInputs
        CType(AutoGenView.ControlTable(String.Format("Input{0}", i)), BaslerLEDAndLabel).Visible = True
      Next
    End If
  End Sub
#End Region

End Class
