' Configures the under/overfrequency limiter screen. The mode selection decides which of the UF
' and V2H groups are enabled, and the Corner2 value is kept no higher than a device setting. Both
' are re-applied after each controls refresh while the function is not disabled by the device
' style.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class UfLimiterController
    Inherits ScreenLibrary.UfLimiterController

#Region "Private Members"
    Private Enum Mode
        Disabled = 0
        UF = 1
        V2H = 2
    End Enum
#End Region

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Under_OverfrequencyLimiter)
    End Function

    Protected Overrides Sub LimiterModeChanged()
        MyBase.SetEnabledDependency("Mode", Mode.Disabled, New String() {"UFGroup", "V2HGroup"})
        ' ToString("d") gives the enum's number, so these calls pass "0" and "1" for UFGroup and
        ' "0" and "2" for V2HGroup.
        MyBase.SetEnabledDependency("Mode", New String() {Mode.Disabled.ToString("d"), Mode.UF.ToString("d")}, "UFGroup")
        MyBase.SetEnabledDependency("Mode", New String() {Mode.Disabled.ToString("d"), Mode.V2H.ToString("d")}, "V2HGroup")
    End Sub

    Private Sub _UfLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Corner", AddressOf UpdateCornerFrequency2)
    End Sub

    Private Sub UfLimiterController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If Not FunctionDisabledCheck() Then
            LimiterModeChanged()
            UpdateCornerFrequency2()
        End If
    End Sub

    Protected Overrides Sub ControlEnter(sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, Control).Name
            Case "Corner2"
                UpdateCornerFrequency2()
            Case Else
        End Select
        MyBase.ControlEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Corner2's maximum is read from the application setting "1920100" each time, and a current
    ''' value above it is lowered to the maximum and revalidated. This runs on Corner rule changes,
    ''' on entering Corner2 and after a refresh, and does nothing while the view is inactive.
    ''' </summary>
    Private Sub UpdateCornerFrequency2()
        If Me.ViewActive Then
            Dim corner2Ctl As NumericTextBoxAndLabel = CType(View.ControlTable("Corner2"), NumericTextBoxAndLabel)
            corner2Ctl.DeviceNumMax = App.GetSettingValueByKey("1920100")
            If (corner2Ctl.DeviceData > corner2Ctl.DeviceNumMax) Then
                corner2Ctl.DeviceData = corner2Ctl.DeviceNumMax
                corner2Ctl.ValidateChildren()
            End If
        End If
    End Sub
End Class
