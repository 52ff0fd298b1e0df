Public Class LOSController
    Inherits AppController
#Region " Constructor "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Enable, Disabled Sets"
    ''' <summary>
    ''' The enabled state of each list follows its own mode radio button, SinglePhaseMode or
    ''' ThreePhaseMode.
    ''' </summary>
    Private ReadOnly singlePhaseControls() As String = {"SinglePhaseAlmConfig", _
                    "SinglePhaseFaultCurrent", "SinglePhaseScaleFactor", _
                    "SinglePhaseTimeDelay", "SinglePhaseVoltageLevel"}
    Private ReadOnly threePhaseControls() As String = {"ThreePhaseAlmConfig", _
                "ThreePhaseFaultCurrent", "ThreePhaseScaleFactor", _
                "ThreePhaseTimeDelay", "ThreePhaseVoltageBalancedLevel", _
                "ThreePhaseVoltageUnbalancedLevel"}
#End Region

#Region "Public Functions"
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' True means the device style disables the loss of field (40) function.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.LossOfField_40, "")
    End Function

    ''' <summary>
    ''' Rules are added only after the generated controls exist, because they refer to controls by
    ''' name.
    ''' </summary>
    Private Sub _32Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("SinglePhaseMode", AddressOf SetEnabledState1P)
        AddRule("ThreePhaseMode", AddressOf SetEnabledState3P)
    End Sub
#End Region

#Region "Private Functions"
    ' These are data bound now. Setting the enabled state to one or the other of the radio buttons
    '  changes the enabled state of the others.
    Private Sub SetEnabledState1P()
        ' Set the enabled state for the 1 phase controls
        SetEnabledDependency("SinglePhaseMode", DependentControls.Enabled, singlePhaseControls)
    End Sub
    ''' <summary>
    ''' Enables the three-phase controls only while ThreePhaseMode is selected.
    ''' </summary>
    Private Sub SetEnabledState3P()
        ' Set the enabled state for the 3 phase controls
        SetEnabledDependency("ThreePhaseMode", DependentControls.Enabled, threePhaseControls)
    End Sub
#End Region

End Class
