' Maps the remote module's contact inputs onto status LEDs whose numbers continue after the local
' inputs. The local input count comes from the application, cast to IIoGenApp during Initialize.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterRemoteInputsController
  Inherits BaseMeterRemoteInputsController

#Region "Fields"
  Private _iOGenApp As IIoGenApp
#End Region

#Region "Overloaded Methods"
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _iOGenApp = CType(app, IIoGenApp)

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Sub MeterRemoteInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    For index As Integer = 0 To AppCommonBinaryPoints.CEMInputBits.Count - 1
      ' Numbering continues after the local inputs; for example, with 4 local inputs, remote index
      ' 0 drives StatusInput5.
      CType(AutoGenView.ControlTable(String.Format("StatusInput{0}", index + _iOGenApp.NumInputs + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.CEMInputBits.ToArray()(index)
    Next
  End Sub

  Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
    ' Uses the same offset as the bit assignment, so each description lands on the LED that
    ' carries the matching bit.
    Dim inputNumOffset As Integer = inputNum + _iOGenApp.NumInputs + 1
    SetDescription(String.Format("StatusInput{0}", inputNumOffset), inputNum)
  End Sub
#End Region

End Class
