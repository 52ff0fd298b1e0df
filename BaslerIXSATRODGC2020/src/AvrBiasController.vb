Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Enable rules for the AVR bias screen, plus conversion of the PF controls between their
''' stored value and a -1 to 1 display.
''' </summary>
Public Class AvrBiasController
    Inherits AppController

    Private _pfControls() As String

    Sub New()
        MyBase.New()

        'Init list of PF controls
        _pfControls = New String() {"VarpfSetpoint", "VarpfAnalogMax", "VarpfAnalogMin"}

    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded

        'ALL Avr Bias controls have unit of %, no need to display that
        'Next, we need to convert the input to a value of -1 to 1, suitable for display
        AddSpecialDisplayUnit(_pfControls, String.Empty, AddressOf DoPFConversion, "#0.00", False)

        'Add output type rule (this causes several controls to be disabled)
        AddRule("PanelOutputType", AddressOf CheckOutputType)

        'Add contact type related rules
        AddRule("PanelContactType", AddressOf CheckContactType)

        'Add trim setpoint source related rules (this also disables certain controls)
        AddRule("LoopTrimSPSource", AddressOf CheckTrimSetpointSource)

    End Sub

    ''' <summary>
    ''' Runs on every controls update, so these enable states are re-applied each time the AEM
    ''' or load sharing state changes.
    ''' </summary>
    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        'Update PF ranges
        InitPFControlOptions()

        'Update AEM-dependent controls
        SetEnabled("LoopTrimBiasSource", AEM.AemEnabled OrElse Dgc2020.LoadSharingEnabled)
        SetEnabled("LoopTrimBiasPercent", AEM.AemEnabled OrElse Dgc2020.LoadSharingEnabled)

    End Sub

    ''' <summary>
    ''' Returning True for every control means the special display unit handling is never
    ''' skipped on this screen.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Output type index 1 enables the bias loop controls and disables the contact type panel;
    ''' any other index does the reverse.
    ''' </summary>
    Private Sub CheckOutputType()

        'If we're sending positive/negative pulses...
        If GetSelectedIndex("PanelOutputType") = 1 Then

            'Disable contact type panel
            SetEnabled("PanelContactType", False)

            'Enable avr bias controls only (enable rule will disable the rest if necessary)
            SetEnabled("LoopTrimEnable", True)
            SetEnabled("LoopTrimDeadband", True)
            SetEnabled("LoopKi", True)
            SetEnabled("LoopKd", True)
            SetEnabled("LoopTd", True)
            SetEnabled("LoopLoopGain", True)
            SetEnabled("VarkVarKi", True)
            SetEnabled("VarkVarKd", True)
            SetEnabled("VarkVarTd", True)
            SetEnabled("VarkVarKg", True)
            SetEnabled("VarkVarParMainsGain", True)
            SetEnabled("LoopTrimSPSource", True)
        Else

            'Enable contact type panel
            SetEnabled("PanelContactType", True)

            'Disable avr bias controls
            SetEnabled("LoopTrimEnable", False)
            SetEnabled("LoopTrimDeadband", False)
            SetEnabled("LoopKi", False)
            SetEnabled("LoopKd", False)
            SetEnabled("LoopTd", False)
            SetEnabled("LoopLoopGain", False)
            SetEnabled("VarkVarKi", False)
            SetEnabled("VarkVarKd", False)
            SetEnabled("VarkVarTd", False)
            SetEnabled("VarkVarKg", False)
            SetEnabled("VarkVarParMainsGain", False)
            SetEnabled("LoopTrimSPSource", False)

        End If

        'Perform dependent rules
        CheckContactType()
        CheckTrimSetpointSource()

    End Sub

    Private Sub CheckContactType()

        Dim voltContact As Boolean
        Dim avrBias As Boolean

        'Toggle which contact type panel is active
        voltContact = GetSelectedIndex("PanelContactType") = 0
        avrBias = GetSelectedIndex("PanelOutputType") = 1

        ' Pulse interval and width are editable only when contact type is not index 0 and
        ' output type is not index 1.
        If voltContact OrElse avrBias Then
            'Disable pulse contact options
            SetEnabled("PanelPulseInterval", False)
            SetEnabled("PanelPulseWidth", False)
        Else
            'Enable pulse contact options
            SetEnabled("PanelPulseInterval", True)
            SetEnabled("PanelPulseWidth", True)
        End If

    End Sub

    Private Sub CheckTrimSetpointSource()
        'Disable voltage setpoints if we are not sending pulses,
        '  or if we are not set to use voltage setpoints
        Dim avrBias As Boolean
        Dim voltSrc As Boolean
        Dim enable As Boolean

        'Determine which enable conditions are true
        avrBias = GetSelectedIndex("PanelOutputType") = 1
        voltSrc = GetSelectedIndex("LoopTrimSPSource") = 1

        'Both must be true to enable these controls
        enable = avrBias AndAlso voltSrc

        ' All five trim voltages share one state, so none can be edited unless both conditions
        ' hold.
        SetEnabled("LoopTrimSPTrimVoltage", enable)
        SetEnabled("LoopTrimSPAltVoltage1", enable)
        SetEnabled("LoopTrimSPAltVoltage2", enable)
        SetEnabled("LoopTrimSPAltVoltage3", enable)
        SetEnabled("LoopTrimSPAltVoltage4", enable)

    End Sub

    ''' <summary>
    ''' Negative input must be allowed because the converted PF display runs from -1 to 1.
    ''' </summary>
    Private Sub InitPFControlOptions()
        'PF controls have a negative min, we have to show this...
        Dim pfSetpoint As CustomControls.INumericControl
        Dim pfAnalogMax As CustomControls.INumericControl
        Dim pfAnalogMin As CustomControls.INumericControl

        pfSetpoint = View.ControlTable("VarpfSetpoint")
        pfAnalogMax = View.ControlTable("VarpfAnalogMax")
        pfAnalogMin = View.ControlTable("VarpfAnalogMin")

        pfSetpoint.AllowNegativeSign = True
        pfAnalogMax.AllowNegativeSign = True
        pfAnalogMin.AllowNegativeSign = True

    End Sub

    ''' <summary>
    ''' Undo turns a stored value into the display value; otherwise a display value is turned
    ''' into the stored value.
    ''' </summary>
    Private Function DoPFConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double

        Dim _val As Double

        _val = 1

        'Convert 0..199 to -1..1 and back
        If e.Undo Then
            ' Mod 200 folds both stored halves back: 180 gives 80 - 100 = -20? No: 180 gives
            ' 80, minus 100 is -20, shown as -0.20; 220 gives 20 - 100, shown as -0.80.
            _val = (e.Value Mod 200) - 100
            _val = _val / 100

            ' A stored 200 (from either 1 or -1) reads back as -1 and is shown as 1, so unity
            ' PF always displays as 1.
            If _val = -1 Then
                _val = 1
            End If

        Else
            'Check whether we have lead or lag
            If e.Value > 0 Then
                ' Positive display values store as 100 to 200, for example 0.8 gives 200 - 20
                ' = 180.
                _val = 200 - (100 - (e.Value * 100))
            Else
                ' Negative display values store as 200 to 300, for example -0.8 gives 200 + 20
                ' = 220; 0 also lands here and stores as 300.
                _val = 200 + (100 + (e.Value * 100))
            End If
        End If

        Return _val

    End Function

End Class
