Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
''' <summary> Component/View for meter generator network screen </summary>
Public Class MeterGenNetworkController
    Inherits AppMeterController

    ''' <summary>Disable the network status measurement if the value is -1 </summary>
    Protected Overrides Function GetControlState(ctl As Control) As BaseMeterController.ControlStateEnum
        ' A meter value whose trimmed text is "-1" is disabled. Other controls and values go to
        ' the base rule.
        If TypeOf ctl Is CustomControls.BaslerMeterValue AndAlso
            CType(ctl, CustomControls.BaslerMeterValue).Value.Trim() = CStr(-1) Then
            Return BaseMeterController.ControlStateEnum.Disabled
        End If
        Return MyBase.GetControlState(ctl)
    End Function


End Class
