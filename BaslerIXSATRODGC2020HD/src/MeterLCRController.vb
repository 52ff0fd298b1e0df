' Binds the logic control relay LEDs to the LCR bits and labels them on each update. LEDs numbered
' above 15 are disabled when the active Working CC value is below 5.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterLCRController
    Inherits AppMeterController

    Private Sub MeterLCRController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        For x As Integer = 0 To AppCommonBinaryPoints.LCRBits.Count - 1
            ' LED names count from zero (LED0 gets the first LCR bit), while descriptions count
            ' from one.
            SetLEDBitNumber(String.Format("LED{0}", x), AppCommonBinaryPoints.LCRBits.ToArray()(x))
        Next
    End Sub

    Private Sub MeterLCRController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        For x As Integer = 0 To AppCommonBinaryPoints.LCRBits.Count - 1
            Dim led As CustomControls.BaslerLEDAndLabel = TryCast(AutoGenView.ControlTable(String.Format("LED{0}", x)), CustomControls.BaslerLEDAndLabel)
            If led IsNot Nothing Then
                ' For example, LED0 is labelled "Logic Control Relay 1".
                led.Description = String.Format(MLString.ml_string(11427, "Logic Control Relay {0}"),
                                                x + 1)
            End If
        Next

    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As MainLibrary.BaseMeterController.ControlStateEnum
        ' The text after "LED" is read as the LED's number. With CCValue 4, LED15 follows the base
        ' rule and LED16 is Disabled. Because AndAlso stops early, CInt is only reached for names
        ' starting with "LED".
        If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Working).CCValue < 5 AndAlso ctl.Name.StartsWith("LED") AndAlso CInt(ctl.Name.Substring(3)) > 15 Then
            Return BaseMeterController.ControlStateEnum.Disabled
        End If
        Return MyBase.GetControlState(ctl)
    End Function
End Class
