Public Class GovernorBiasController
    Inherits AppController

    ''' <summary>
    ''' Re-runs CheckEnableStates whenever the OutputType or ContactType control changes.
    ''' </summary>
    Private Sub EcuAutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("OutputType", AddressOf CheckEnableStates)
        AddRule("ContactType", AddressOf CheckEnableStates)
    End Sub

    ''' <summary>
    ''' Reads both settings fresh on each call. CInt throws if either value is not numeric.
    ''' </summary>
    Private Sub CheckEnableStates()
        Dim outputTypeEnabled As Integer = CInt(App.GetSettingValue("biasControlGroup.govBiasControlOutputTypeData"))
        Dim pulseOutputMode As Integer = CInt(App.GetSettingValue("pulseOutputsGroup.governorPulseModeData"))

        ' Only the value 1 counts as pulse. Every other output type takes the non-pulse branches
        ' below.
        Dim isPulse As Boolean = outputTypeEnabled = 1
        Dim pulseGovEnabled As Boolean = pulseOutputMode = 1

        'Enable the pulse width, pulse interval and RPM pulse bandwidth controls if the output type is pulse and the pulse output mode is set to Pulse.

        SetEnabled({"PulseInterval", "PulseWidth", "RpmPulseBandwidth"}, If(isPulse, False, pulseGovEnabled))

        'Enable the loop stability controls for otherwise DC.
        SetEnabled({"LoopKi", "LoopKd", "LoopTd", "LoopKg", "RpmBandwidth"}, isPulse = False)

        'Disable the contact type setting if the output type is Pulse is set to pulse.
        SetEnabled("ContactType", isPulse = False)

        'Enable the RPM Deadband setting if the output type is Pulse is set to DC Voltage.
        SetEnabled("RpmDeadband", isPulse = False)

    End Sub

End Class
