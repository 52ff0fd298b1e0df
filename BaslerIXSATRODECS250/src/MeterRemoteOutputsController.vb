' Maps the remote module's contact outputs onto status LEDs whose numbers continue after the local
' outputs. The local output count comes from the application, cast to IIoGenApp during Initialize.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterRemoteOutputsController
  Inherits BaseMeterRemoteOutputsController

#Region "Fields"
  Private _iOGenApp As IIoGenApp
#End Region

#Region "overload Methods"
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _iOGenApp = CType(app, IIoGenApp)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Sub MeterRemoteInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    For index As Integer = 0 To AppCommonBinaryPoints.CEMOutputBits.Count - 1
      ' For example, with 5 local outputs, remote index 0 drives StatusOutput6 and receives the
      ' first CEMOutputBits entry.
      CType(AutoGenView.ControlTable(String.Format("StatusOutput{0}", index + _iOGenApp.NumOutputs + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.CEMOutputBits.ToArray()(index)
    Next
  End Sub

#End Region

End Class
