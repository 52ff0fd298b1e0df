' Runs a step-response screen for five setpoints (AVR, FCR, FVR, VAR and PF). It reads their
' metered values into editable controls, derives raise and lower step values from percentages of a
' rated value, and writes the chosen setpoint to the device, starting data logging first when the
' trigger box is checked. The app setting "ThresholdDisplayMode" chooses per-unit or primary
' display, and that choice drives unit conversion, limit conversion and which of each pair of
' panels is visible. Every button handler sets _ignoreRefreshSetpoints and has the view's delay
' timer clear it 750 ms later, so a metered refresh cannot overwrite a value just written.
' Initialize sets up conversions, ranges, controls and metered setpoints first, and only then
' snapshots the originals used by the reset buttons.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.ScreenObjectCollection
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
#If DEBUG Then
Imports Basler.TracerX
#End If

''' <summary>
''' Screen controller built on BaseMeterController. It handles the view's events and overrides the
''' base hooks for unit display, control state, validation and metering updates.
''' </summary>
Friend Class StepResponseController
    Inherits BaseMeterController

    ' #############################################################################################
    '        Declarations
    ' #############################################################################################

    'Events

#Region " Form-Specific Events "
    Event StepRespClose()
#End Region

    'Constants
    Const _VARMultiplier As Integer = 1000
    ''' <summary>
    ''' Position of the FVR page in the tab control. That page is removed when FVR is not shown, and
    ''' every later page then moves down one position.
    ''' </summary>
    Const _FVRTabIndex As Integer = 2
    ''' <summary>
    ''' Set only at the very end of Initialize, so EnableTabPagesBasedOnMode does nothing for
    ''' ControlsUpdated events raised while the screen is still being built.
    ''' </summary>
    Dim _initialized As Boolean
    'Conversion Strings
    Protected PrimaryUnitFormat As String = MLString.ml_string(7922, "Primary {0}")
    Protected PerUnitFormat As String = MLString.ml_string(7924, "Per Unit")

    'Variables
    Private WithEvents _view As StepResponseView
    ''' <summary>
    ''' While True, RefreshSetpoints leaves the setpoint controls alone. PauseSetpointRefresh sets
    ''' it, and the delay timer clears it 750 ms after the last button action.
    ''' </summary>
    Dim _ignoreRefreshSetpoints As Boolean = False
    Dim _regApp As IRegulation
    Dim _rtmApp As IRTM
    Dim _meterInit As Boolean
    ''' <summary>
    ''' Display mode at the moment the originals were captured. The reset handlers use it to decide
    ''' whether the stored original text needs per-unit conversion.
    ''' </summary>
    Dim _OriginalSetpointdisplayMode As DisplayModeType
    Private Enum DisplayModeType
        Normal
        Perunit
    End Enum
    ''' <summary>
    ''' Lets Destroy act only once, however many times it is called.
    ''' </summary>
    Private isDestroyed As Boolean
    'Delay
    Dim _fnDelay As MethodInvoker

    'Methods

    'Private Delegate

#Region "Delegates"
    ''' <summary>
    ''' Lets Me_ControlsUpdated call itself again on the view's UI thread with the same argument.
    ''' </summary>
    Private Delegate Sub Me_ControlsUpdateddelegate(ByVal state As Boolean)
#End Region

    'Constructor

    Public Sub New()
        MyBase.New()
    End Sub

    ' #############################################################################################
    '        Initialization
    ' #############################################################################################

    'Initialize

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Both interfaces are cast from the same app object. _view must be set before
        ' InitPrimaryConversions, because that method attaches converters to _view's controls.
        _regApp = CType(app, IRegulation)
        _view = CType(View, StepResponseView)
        _rtmApp = CType(app, IRTM)
        InitPrimaryConversions()
        MyBase.Initialize(app, viewNameSuffix, viewText)
        UpdatePerUnitVisibility()
        UpdateAllRanges()
        InitializeScreen()
        UpdateAllControls()
        ' RefreshSetpoints fills the setpoint controls from the metered values and computes their
        ' step values. InitializeOriginalSetPoints copies those results, so it must run after this
        ' call.
        RefreshSetpoints()
        InitializeOriginalSetPoints()
        With _view
            IgnoredRefreshControls = New List(Of String) From
            {
            .uiAVRSetPoint.Name,
            .uiFCRSetPoint.Name,
            .uiFVRSetPoint.Name,
            .uiVarSetPoint.Name,
            .uiPFSetPoint.Name,
                .uiVARPoint1.Name,
                .uiVARPoint2.Name,
                .uiPFPoint1.Name,
                .uiPFPoint2.Name,
                        .uiAVRRaisePercent.Name,
             .uiAVRLowerPercent.Name,
            .uiFCRRaisePercent.Name,
            .uiFCRLowerPercent.Name,
            .uiFVRRaisePercent.Name,
                .uiFVRLowerPercent.Name,
            .uiVARPoint1.Name,
                .uiVARPoint2.Name,
            .uiPFPoint1.Name,
                .uiPFPoint2.Name
            }
        End With
        ' StartMetering runs before _initialized is set, so tab enabling reacts only to updates
        ' that arrive after setup is complete.
        _meterInit = True
        StartMetering(False)
        _initialized = True
    End Sub
    ''' <summary>
    ''' ControlsUpdated can be raised off the UI thread. In that case the handler re-invokes itself
    ''' on the view's thread before it touches tab pages.
    ''' </summary>
    Private Sub Me_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If View.InvokeRequired Then
            View.Invoke(New Me_ControlsUpdateddelegate(AddressOf Me_ControlsUpdated), initializedState)
        Else
            EnableTabPagesBasedOnMode()
        End If

    End Sub
    ''' <summary>
    ''' Stops the base update timer and marks the controller as destroyed. Later calls do nothing.
    ''' </summary>
    Public Overrides Sub Destroy()
        If Not isDestroyed Then
            DisableUpdateTimer = True
            isDestroyed = True
        End If
    End Sub

    Private Sub InitializeScreen()


        ' Each Tag below holds a localized description, which ControlEnter shows in the status bar
        ' when that control gets focus.
        SetStatusBar(String.Empty, String.Empty, String.Empty, String.Empty)
        _view.uiAVRLowerPercent.Tag = MLString.ml_string(4776, "AVR Percent Decrease")
        _view.uiAVRRaisePercent.Tag = MLString.ml_string(4777, "AVR Percent Increase")
        _view.uiFCRLowerPercent.Tag = MLString.ml_string(4778, "FCR Percent Decrease")

        _view.uiFCRRaisePercent.Tag = MLString.ml_string(4779, "FCR Percent Increase")

        _view.uiFVRLowerPercent.Tag = MLString.ml_string(4781, "FVR Percent Decrease")

        _view.uiFVRRaisePercent.Tag = MLString.ml_string(4780, "FVR Percent Increase")

        _view.uiAVRSetPoint.Tag = MLString.ml_string(7842, "AVR Setpoint")
        _view.uiFCRSetPoint.Tag = MLString.ml_string(7846, "FCR Setpoint")
        _view.uiFVRSetPoint.Tag = MLString.ml_string(7843, "FVR Setpoint")
        _view.uiVarSetPoint.Tag = MLString.ml_string(7847, "VAR Setpoint")
        _view.uiPFSetPoint.Tag = MLString.ml_string(7844, "PF Setpoint")
        If Not _rtmApp.ShowFVR Then

            ' Removing the FVR page shifts every following page down one position.
            ' EnableTabPagesBasedOnMode matches pages by position.
            _view.uiTabControl.TabPages.RemoveAt(_FVRTabIndex)

        End If

        ' Setpoint controls start in the metered style (bold blue on black).
        SetSetpointsToMetered()
    End Sub

    ''' <summary>
    ''' Stores the current setpoints as originals for the reset buttons. Both VAR step points start
    ''' at the current VAR setpoint, and the PF step points are fixed at 1 and -1.
    ''' </summary>
    Private Sub InitializeOriginalSetPoints()
        _OriginalSetpointdisplayMode = GetDisplayMode()
        With _view
            .uiAVROriginalSetpoint.Text = .uiAVRSetPoint.Text
            .uiFCROriginalSetpoint.Text = .uiFCRSetPoint.Text
            .uiFVROriginalSetpoint.Text = .uiFVRSetPoint.Text
            .uiPFOriginalSetpoint.Text = .uiPFSetPoint.Text
            .uiVARPoint1.Text = _view.uiVarSetPoint.Text
            .uiVARPoint2.Text = _view.uiVarSetPoint.Text
            .uiVAROriginalSetpoint.Text = .uiVarSetPoint.Text
            .uiPFPoint1.Text = "1"
            .uiPFPoint2.Text = "-1"
        End With

    End Sub

    ' #############################################################################################
    '        Unit Conversion
    ' #############################################################################################

#Region "Unit Conversion"
    ''' <summary>
    ''' In per-unit mode the control shows the per-unit label and the method returns True, so the
    ''' special conversion is used. Otherwise the control shows the primary label and the method
    ''' returns False.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        If GetDisplayMode() = DisplayModeType.Perunit Then
            ctl.UnitFormat = PerUnitFormat
            Return True
        Else
            ctl.UnitFormat = PrimaryUnitFormat
            Return False
        End If
    End Function
    ''' <summary>
    ''' Attaches per-unit converters to six controls: the AVR, FCR and FVR setpoints, the VAR
    ''' setpoint and both VAR step points. The PF controls get no converter, so SaveSetPoint never
    ''' converts PF values.
    ''' </summary>
    Private Sub InitPrimaryConversions()

        Dim PerUnitKey As String = "Per Unit"
        'set the AVR Set Point Conversion
        AddSpecialDisplayUnit(_view.uiAVRSetPoint, PerUnitKey, AddressOf PerUnitGenVoltageConversion, "0.000", False)

        'set the FCR Set Point Conversion
        AddSpecialDisplayUnit(_view.uiFCRSetPoint, PerUnitKey, AddressOf PerUnitFieldCurrentConversion, "0.0000", False)

        'set the FVR Set Point Conversion
        AddSpecialDisplayUnit(_view.uiFVRSetPoint, PerUnitKey, AddressOf PerUnitFieldVoltageConversion, "0.0000", False)

        'set the VAR Set Point Conversion
        AddSpecialDisplayUnit(_view.uiVarSetPoint, PerUnitKey, AddressOf PerUnitKVAConversion, "0.0000", False)
        AddSpecialDisplayUnit(_view.uiVARPoint1, PerUnitKey, AddressOf PerUnitKVAConversion, "0.0000", False)
        AddSpecialDisplayUnit(_view.uiVARPoint2, PerUnitKey, AddressOf PerUnitKVAConversion, "0.0000", False)
    End Sub

    ''' <summary>
    ''' Each display has a normal and a per-unit twin, and exactly one of each pair is made visible
    ''' for the current mode. GetControlState then treats the hidden twin as handled by the
    ''' controller.
    ''' </summary>
    Private Sub UpdatePerUnitVisibility()

        If GetDisplayMode() = DisplayModeType.Perunit Then
            _view.uiMeterPanelPU.Visible = True
            _view.uiStepPoint1PU.Visible = True
            _view.uiCurrentSetpointPU.Visible = True
            _view.uiStepPoint2PU.Visible = True
            _view.uiMeterPanel.Visible = False
            _view.uiStepPoint1.Visible = False
            _view.uiCurrentSetPoint.Visible = False
            _view.uiStepPoint2.Visible = False

        Else
            _view.uiMeterPanelPU.Visible = False
            _view.uiStepPoint1PU.Visible = False
            _view.uiCurrentSetpointPU.Visible = False
            _view.uiStepPoint2PU.Visible = False
            _view.uiMeterPanel.Visible = True
            _view.uiStepPoint1.Visible = True
            _view.uiCurrentSetPoint.Visible = True
            _view.uiStepPoint2.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Each converter passes the value to PerUnitConversion_PrimaryBase along with a rated base
    ''' read from the regulation app at call time. e.Undo selects the direction of the conversion.
    ''' </summary>
    Private Function PerUnitGenVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim genBase As Double = _regApp.GetRatedVoltage(IRegulation.RatingType.Generator)

        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, genBase, e.Undo)
    End Function

    Private Function PerUnitFieldVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim fieldBase As Double = _regApp.GetRatedVoltage(IRegulation.RatingType.Field)

        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, fieldBase, e.Undo)
    End Function
    Private Function PerUnitFieldCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim fieldBase As Double = _regApp.GetRatedCurrent(IRegulation.RatingType.Field)

        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, fieldBase, e.Undo)
    End Function

    Private Function PerUnitKVAConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim kVABase As Double = _regApp.GetRatedKVA
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, kVABase, e.Undo)
    End Function

#End Region


    ' #############################################################################################
    '        Commands and buttons
    ' #############################################################################################

    Private Sub EvtCloseForm() Handles _view.CloseForm
        ' The close event is raised before Destroy, so listeners are notified while the controller
        ' still refreshes.
        RaiseEvent StepRespClose()
        Destroy()
    End Sub

    ''' <summary>
    ''' Raise and lower share one pattern. Validate with type 2*dir, which clamps the step value at
    ''' the limit it moves toward, then write that step value, then recompute both step values
    ''' around the new setpoint with type ±1.
    ''' </summary>
    Private Sub AVRRaise() Handles _view.AVRRaise
        PauseSetpointRefresh()
        If ValidateAVRMinMax(1) Then
            RaiseLowerControl(_view.uiAVRSetPoint, _view.uiAVRRaiseValue, _view.uiAVRLowerValue, 1)
            SetAVRMinMax(1)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub AVRLower() Handles _view.AVRLower
        PauseSetpointRefresh()
        If ValidateAVRMinMax(-1) Then
            RaiseLowerControl(_view.uiAVRSetPoint, _view.uiAVRRaiseValue, _view.uiAVRLowerValue, -1)
            SetAVRMinMax(-1)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub AVRReset() Handles _view.AVRReset
        PauseSetpointRefresh()
        ' The stored original text is parsed with CDbl. The conversion flag is True only if the
        ' originals were captured in per-unit mode, and SaveSetPoint also requires the current
        ' mode to be per-unit before it converts.
        If SaveSetPoint(_view.uiAVRSetPoint, CDbl(_view.uiAVROriginalSetpoint.Text), _view.uiTriggerDataLog.Checked, 1, _OriginalSetpointdisplayMode = DisplayModeType.Perunit) Then
            ' The control shows the original text as written, and SetAVRMinMax(0) then rebuilds
            ' both step values around it without clamping.
            _view.uiAVRSetPoint.DeviceData = _view.uiAVROriginalSetpoint.Text
            'set the new min and max
            SetAVRMinMax(0)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub FCRRaise() Handles _view.FCRRaise
        PauseSetpointRefresh()
        If ValidateFCRMinMax(1) Then
            RaiseLowerControl(_view.uiFCRSetPoint, _view.uiFCRRaiseValue, _view.uiFCRLowerValue, 1)
            SetFCRMinMax(1)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub FCRLower() Handles _view.FCRLower
        PauseSetpointRefresh()
        If ValidateFCRMinMax(-1) Then
            RaiseLowerControl(_view.uiFCRSetPoint, _view.uiFCRRaiseValue, _view.uiFCRLowerValue, -1)
            SetFCRMinMax(-1)

        End If
        UnPauseSetpointRefresh()
    End Sub
    Private Sub FCRReset() Handles _view.FCRReset
        PauseSetpointRefresh()
        If SaveSetPoint(_view.uiFCRSetPoint, CDbl(_view.uiFCROriginalSetpoint.Text), _view.uiTriggerDataLog.Checked, 1, _OriginalSetpointdisplayMode = DisplayModeType.Perunit) Then
            _view.uiFCRSetPoint.DeviceData = _view.uiFCROriginalSetpoint.Text
            'set the new min and max
            SetFCRMinMax(0)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub FVRRaise() Handles _view.FVRRaise
        PauseSetpointRefresh()
        If ValidateFVRMinMax(1) Then
            RaiseLowerControl(_view.uiFVRSetPoint, _view.uiFVRRaiseValue, _view.uiFVRLowerValue, 1)
            SetFVRMinMax(1)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub FVRLower() Handles _view.FVRLower
        PauseSetpointRefresh()
        If ValidateFVRMinMax(-1) Then
            RaiseLowerControl(_view.uiFVRSetPoint, _view.uiFVRRaiseValue, _view.uiFVRLowerValue, -1)
            SetFVRMinMax(-1)
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub FVRReset() Handles _view.FVRReset
        PauseSetpointRefresh()
        If SaveSetPoint(_view.uiFVRSetPoint, CDbl(_view.uiFVROriginalSetpoint.Text), _view.uiTriggerDataLog.Checked, 1, _OriginalSetpointdisplayMode = DisplayModeType.Perunit) Then
            _view.uiFVRSetPoint.DeviceData = _view.uiFVROriginalSetpoint.Text
            'set the new min and max
            SetFVRMinMax(0)
        End If
        UnPauseSetpointRefresh()
    End Sub

    ''' <summary>
    ''' VAR and PF raise and lower use the control's own increment instead of the step values.
    ''' </summary>
    Private Sub VARRaise() Handles _view.VARRaise
        PauseSetpointRefresh()
        _view.uiVarSetPoint.IncrementUp()
        UnPauseSetpointRefresh()
    End Sub
    Private Sub VARLower() Handles _view.VARLower
        PauseSetpointRefresh()
        _view.uiVarSetPoint.IncrementDown()
        UnPauseSetpointRefresh()
    End Sub
    Private Sub VARSetUpper() Handles _view.VARSetUpper
        PauseSetpointRefresh()
        ' VAR values are multiplied by _VARMultiplier before writing. For example, a step point of
        ' 2.5 is written as 2500, while the control keeps showing 2.5.
        If SaveSetPoint(_view.uiVarSetPoint, CSng(_view.uiVARPoint1.Text), _view.uiTriggerDataLog.Checked, _VARMultiplier, True) Then
            _view.uiVarSetPoint.DeviceData = _view.uiVARPoint1.Text
        End If
        UnPauseSetpointRefresh()
    End Sub
    Private Sub VARSetLower() Handles _view.VARSetLower
        PauseSetpointRefresh()
        If SaveSetPoint(_view.uiVarSetPoint, CSng(_view.uiVARPoint2.Text), _view.uiTriggerDataLog.Checked, _VARMultiplier, True) Then
            _view.uiVarSetPoint.DeviceData = _view.uiVARPoint2.Text
        End If

        UnPauseSetpointRefresh()
    End Sub
    Private Sub VARReset() Handles _view.VARReset
        PauseSetpointRefresh()
        ' The VAR reset also uses the multiplier. It converts only if the originals were captured
        ' in per-unit mode.
        If SaveSetPoint(_view.uiVarSetPoint, CDbl(_view.uiVAROriginalSetpoint.Text), _view.uiTriggerDataLog.Checked, _VARMultiplier, _OriginalSetpointdisplayMode = DisplayModeType.Perunit) Then
            _view.uiVarSetPoint.DeviceData = _view.uiVAROriginalSetpoint.Text
        End If
        UnPauseSetpointRefresh()
    End Sub
    Private Sub PFRaise() Handles _view.PFRaise
        PauseSetpointRefresh()
        _view.uiPFSetPoint.IncrementUp()
        UnPauseSetpointRefresh()
    End Sub
    Private Sub PFLower() Handles _view.PFLower
        PauseSetpointRefresh()
        _view.uiPFSetPoint.IncrementDown()
        UnPauseSetpointRefresh()
    End Sub
    Private Sub PFSetUpper() Handles _view.PFSetUpper
        PauseSetpointRefresh()
        RaiseLowerControl(_view.uiPFSetPoint, _view.uiPFPoint1, _view.uiPFPoint2, 1)
        UnPauseSetpointRefresh()
    End Sub
    Private Sub PFSetLower() Handles _view.PFSetLower
        PauseSetpointRefresh()
        RaiseLowerControl(_view.uiPFSetPoint, _view.uiPFPoint2, _view.uiPFPoint2, -1)
        UnPauseSetpointRefresh()
    End Sub
    Private Sub PFReset() Handles _view.PFReset
        PauseSetpointRefresh()
        ' The PF reset always passes True for conversion, but the PF setpoint has no registered
        ' converter, so SaveSetPoint writes the value unchanged.
        If SaveSetPoint(_view.uiPFSetPoint, CDbl(_view.uiPFOriginalSetpoint.Text), _view.uiTriggerDataLog.Checked, 1, True) Then
            _view.uiPFSetPoint.DeviceData = _view.uiPFOriginalSetpoint.Text
        End If
        UnPauseSetpointRefresh()
    End Sub
    'these handle percent text being changed
    Private Sub AVRPercentUpperValidated() Handles _view.AVRPercentUpperValidated
        ' Runs after a percent field is validated. If the clamp check in that direction passes,
        ' both step values are recomputed with clamping.
        If ValidateAVRMinMax(1) Then
            SetAVRMinMax(1)
        End If
    End Sub
    Private Sub AVRPercentLowerValidated() Handles _view.AVRPercentLowerValidated
        If ValidateAVRMinMax(-1) Then
            SetAVRMinMax(-1)
        End If
    End Sub
    Private Sub FCRPercentUpperValidated() Handles _view.FCRPercentUpperValidated
        If ValidateFCRMinMax(1) Then
            SetFCRMinMax(1)
        End If
    End Sub
    Private Sub FCRPercentLowerValidated() Handles _view.FCRPercentLowerValidated
        If ValidateFCRMinMax(-1) Then
            SetFCRMinMax(-1)
        End If
    End Sub
    Private Sub FVRPercentUpperValidated() Handles _view.FVRPercentUpperValidated
        If ValidateFVRMinMax(1) Then
            SetFVRMinMax(1)
        End If
    End Sub
    Private Sub FVRPercentLowerValidated() Handles _view.FVRPercentLowerValidated
        If ValidateFVRMinMax(-1) Then
            SetFVRMinMax(-1)
        End If
    End Sub
    'For Validating Control Data if direct device changes
    Protected Sub uiVARSetPoint_SpinChangeValidating(ByVal e As SpinChangeValidatingEventArgs) Handles _view.VARSpinChangeValidating
        ' Spinning the VAR setpoint writes the new value immediately, multiplied by 1000 and
        ' without per-unit conversion. If the write fails, the spin is cancelled and the control
        ' keeps its old value.
        If Not SaveSetPoint(_view.uiVarSetPoint, CSng(e.NewValue.ToString), _view.uiTriggerDataLog.Checked, _VARMultiplier, False) Then
            e.Cancel = True
        Else
            _view.uiVarSetPoint.DeviceData = e.NewValue.ToString
            ' After a successful write, the control's data matches the device, so its dirty flag
            ' is cleared.
            _view.uiVarSetPoint.ResetControlDataDirty()
        End If
    End Sub

    'refreshes metered values into the current settings
    Private Sub RefreshSetpoints() Handles _view.RefreshSetpoints
        ' Skipped while a button action is within its 750 ms pause. Otherwise it copies each
        ' metered reading into its setpoint control and resets the AVR, FCR and FVR step values.
        If Not _ignoreRefreshSetpoints Then
            With _view

                SetDeviceData(.uiAVRSetPoint, .uiAVRSetPointMetered)
                SetDeviceData(.uiFCRSetPoint, .uiFCRSetPointMetered)
                SetDeviceData(.uiFVRSetPoint, .uiFVRSetPointMetered)
                SetDeviceData(.uiVarSetPoint, .uiVarSetPointMetered)
                SetDeviceData(.uiPFSetPoint, .uiPFSetPointMetered)

                InitMinMax()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Meter text may carry a unit after a space. For example, "480.0 V" becomes "480.0". Text that
    ''' is still not numeric leaves the destination control unchanged.
    ''' </summary>
    Private Sub SetDeviceData(ByVal ctrlDest As NumericTextBox, ByVal ctlSource As BaslerMeterValue)
        Dim validvalue As String = ctlSource.Value
        If ctlSource.Value.Contains(" ") Then
            validvalue = Split(ctlSource.Value, " ")(0)
        End If
        If IsNumeric(validvalue) Then
            ctrlDest.DeviceData = validvalue
        End If
    End Sub

    ''' <summary>
    ''' These two handlers switch the setpoint controls between the metered look and the normal
    ''' system colours when the view turns setpoint refresh on or off.
    ''' </summary>
    Private Sub SetSetpointsToMetered() Handles _view.TurnOnRefreshSetpoints
        With _view
            SetMeterStyle(.uiAVRSetPoint, True)
            SetMeterStyle(.uiFCRSetPoint, True)
            SetMeterStyle(.uiFVRSetPoint, True)
            SetMeterStyle(.uiVarSetPoint, True)
            SetMeterStyle(.uiPFSetPoint, True)
        End With
    End Sub

    Private Sub SetSetpointstoNormal() Handles _view.TurnOffRefreshSetpoints
        With _view
            SetMeterStyle(.uiAVRSetPoint, False)
            SetMeterStyle(.uiFCRSetPoint, False)
            SetMeterStyle(.uiFVRSetPoint, False)
            SetMeterStyle(.uiVarSetPoint, False)
            SetMeterStyle(.uiPFSetPoint, False)
        End With
    End Sub
    'does the min and max action
    Private Function InitMinMax() As Boolean

        ' Type 0 writes both step values for AVR, FCR and FVR without clamping. VAR and PF have no
        ' derived step values.
        SetAVRMinMax(0)
        SetFCRMinMax(0)
        SetFVRMinMax(0)

    End Function
    'for AVR
    Private Function ValidateAVRMinMax(ByVal dir As Integer) As Boolean
        ' Type ±2 clamps only the step value in direction dir, and only when it reaches or passes
        ' the control's limit. That branch never marks the result invalid, so it returns False
        ' only if an exception occurs.
        Return SetQueryCtrlsMinMax(_view.uiAVRSetPoint, _view.uiAVRLowerPercent.Text, _view.uiAVRRaisePercent.Text, _
                                     (_view.uiAVRLowerValue), (_view.uiAVRRaiseValue), 2 * dir, CSng(_regApp.GetRatedVoltage(IRegulation.RatingType.Generator)))
    End Function
    ''' <summary>
    ''' Type 0 rebuilds both step values without clamping. Type ±1 clamps both and returns False if
    ''' either one had to be clamped.
    ''' </summary>
    Private Function SetAVRMinMax(ByVal type As Integer) As Boolean
        Return SetQueryCtrlsMinMax(_view.uiAVRSetPoint, _view.uiAVRLowerPercent.Text, _view.uiAVRRaisePercent.Text, _
                             (_view.uiAVRLowerValue), (_view.uiAVRRaiseValue), type, CSng(_regApp.GetRatedVoltage(IRegulation.RatingType.Generator)))
    End Function
    'for FCR
    Private Function ValidateFCRMinMax(ByVal dir As Integer) As Boolean
        Return SetQueryCtrlsMinMax(_view.uiFCRSetPoint, _view.uiFCRLowerPercent.Text, _view.uiFCRRaisePercent.Text, _
                                     (_view.uiFCRLowerValue), (_view.uiFCRRaiseValue), 2 * dir, CSng(_regApp.GetRatedCurrent(IRegulation.RatingType.Field)))
    End Function
    Private Function SetFCRMinMax(ByVal type As Integer) As Boolean
        Return SetQueryCtrlsMinMax(_view.uiFCRSetPoint, _view.uiFCRLowerPercent.Text, _view.uiFCRRaisePercent.Text, _
                             (_view.uiFCRLowerValue), (_view.uiFCRRaiseValue), type, CSng(_regApp.GetRatedCurrent(IRegulation.RatingType.Field)))
    End Function
    'for FVR
    Private Function ValidateFVRMinMax(ByVal dir As Integer) As Boolean
        Return SetQueryCtrlsMinMax(_view.uiFVRSetPoint, _view.uiFVRLowerPercent.Text, _view.uiFVRRaisePercent.Text, _
                                     (_view.uiFVRLowerValue), (_view.uiFVRRaiseValue), 2 * dir, CSng(_regApp.GetRatedVoltage(IRegulation.RatingType.Field)))
    End Function
    Private Function SetFVRMinMax(ByVal type As Integer) As Boolean
        Return SetQueryCtrlsMinMax(_view.uiFVRSetPoint, _view.uiFVRLowerPercent.Text, _view.uiFVRRaisePercent.Text, _
                             (_view.uiFVRLowerValue), (_view.uiFVRRaiseValue), type, CSng(_regApp.GetRatedVoltage(IRegulation.RatingType.Field)))
    End Function
    'for all below, type 0 resets everything, type 1 just sets one, type 2 sets all, type pos is up, neg is down
    Private Function SetQueryCtrlsMinMax(ByVal ctrl As Control, ByVal lowerPercent As String, ByVal raisePercent As String, _
                                         ByRef ctrlLower As Control, ByRef ctrlUpper As Control, ByVal type As Integer, _
                                         ByRef ratedValue As Single) As Boolean
        ' Upper = setpoint + rated × raise% / 100, and lower = setpoint − rated × lower% / 100.
        ' For example, rated 480, current 480 and 5% give upper 504 and lower 456. In per-unit
        ' mode both offsets are divided by the rated value and the limits are converted, so 1.000
        ' with 5% gives 1.050. A hidden control returns True unchanged, and any exception is
        ' logged and returns False.
        Dim valid As Boolean = True
        Try

            If ctrl.Visible Then

                Dim dmode As DisplayModeType = GetDisplayMode()

                ' The minimum, maximum and number format come from the screen object registered
                ' for this view, control and suffix.
                Dim scritem As ScreenObjectItem = App.GetScreenObject(View.Name, ctrl.Name, View.ViewNameSuffix)
                Dim ctrlmin As Double = CSng(scritem.ElementAttribute("").Minimum.Value)
                Dim ctrlmax As Double = CSng(scritem.ElementAttribute("").Maximum.Value)

                Dim minp As Double = ratedValue * CSng(raisePercent) / 100
                Dim maxp As Double = ratedValue * CSng(lowerPercent) / 100

                'attempt to convert min and max if in pu mode and ctrl visible
                If dmode = DisplayModeType.Perunit AndAlso TypeOf ctrl Is INumericControl Then
                    Dim conv As NumericDisplayUnitAttribute.SpecialConversionDelegate = CType(ctrl, INumericControl).SpecialConversion
                    If conv IsNot Nothing Then
                        ctrlmin = ControlHelpers.ConvertFromBaseUnits(ctrl.Name, ctrlmin, 1, 0, conv)
                        ctrlmax = ControlHelpers.ConvertFromBaseUnits(ctrl.Name, ctrlmax, 1, 0, conv)
                        minp /= ratedValue
                        maxp /= ratedValue
                    End If
                End If

                'set new min and max
                Dim Format As String = scritem.ElementAttribute("").NumFormat
                ' Parsing the control's text throws on non-numeric input. The Catch block turns
                ' that into a logged error and a False result.
                Dim tmp As Single = CType(ctrl.Text, Single) + CSng(minp)
                Dim tmp2 As Single = CType(ctrl.Text, Single) - CSng(maxp)
                If type = 0 Then

                    ctrlUpper.Text = FormatUtils.Format(tmp, Format, "0")
                    ctrlLower.Text = FormatUtils.Format(tmp2, Format, "0")

                ElseIf type = -1 Or type = 1 Then
                    If tmp <= CSng(ctrlmax) Then

                        ctrlUpper.Text = FormatUtils.Format(tmp, Format, "0")

                    Else
                        ctrlUpper.Text = FormatUtils.Format(CSng(ctrlmax), Format, "0")
                        valid = False
                    End If


                    ' A clamped lower value is still written, and the result becomes False, so the
                    ' caller skips the setpoint write.
                    If tmp2 >= CSng(ctrlmin) Then

                        ctrlLower.Text = FormatUtils.Format(tmp2, Format, "0")

                    Else
                        ctrlLower.Text = FormatUtils.Format(ctrlmin, Format, "0")
                        valid = False
                    End If

                ElseIf type = 2 Or type = -2 Then
                    If type = 2 Then

                        If tmp >= CSng(ctrlmax) Then

                            ctrlUpper.Text = FormatUtils.Format(CSng(ctrlmax), Format, "0")


                        End If
                    Else

                        ' Type -2 touches only the lower step value, leaving the upper one as it
                        ' was.
                        If tmp2 <= CSng(ctrlmin) Then

                            ctrlLower.Text = FormatUtils.Format(CSng(ctrlmin), Format, "0")

                        End If

                    End If

                End If
            End If
            Return valid
        Catch ex As Exception
            Log.Error(ex)
            Return False
        End Try
    End Function
    'do up and down setpoint
    Private Sub RaiseLowerControl(ByVal ctrlSP As Control, ByVal ctrlRaise As Control, ByVal ctrlLower As Control, ByVal nDirection As Integer)
        ' A positive direction takes the raise value and zero or a negative direction takes the
        ' lower value. The text is parsed with CSng, and the result of the save is not checked.
        Dim Setpoint As Single
        If nDirection > 0 Then
            Setpoint = CSng(ctrlRaise.Text)
        Else
            Setpoint = CSng(ctrlLower.Text)
        End If
        SaveSetPoint(ctrlSP, Setpoint, _view.uiTriggerDataLog.Checked, 1, True)
    End Sub

    ''' <summary>
    ''' Converts a per-unit display value to base units when the mode and the flag allow and a
    ''' converter exists, then scales it by the multiplier and writes it. On success the control's
    ''' DeviceData gets the value divided back by the multiplier. The function returns False by
    ''' default on a failed write or an exception.
    ''' </summary>
    Private Function SaveSetPoint(ByVal ctrl As Control, ByVal val As Double, ByVal Trigger As Boolean, Optional ByVal savemultiplier As Integer = 1, Optional ByVal Convert As Boolean = True) As Boolean
        Try
            'convert from Display units
            If GetDisplayMode() = DisplayModeType.Perunit And Convert Then

                Dim conv As NumericDisplayUnitAttribute.SpecialConversionDelegate = CType(ctrl, INumericControl).SpecialConversion
                If conv IsNot Nothing Then
                    'make sure to convert from current displayMode
                    val = ControlHelpers.ConvertToBaseUnits(ctrl.Name, val, 1, 0, conv, SpecialConversionType.None)
                End If
            End If
            val *= savemultiplier
            If SaveSetPoint(ctrl.Name, val.ToString, Trigger) Then
                'set the device data of the control
                CType(ctrl, INumericControl).DeviceData = (val / savemultiplier).ToString
                SaveSetPoint = True
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Function

    ''' <summary>
    ''' When Log is True, "1" is written to "uiStartLogging" before the setpoint. The result of that
    ''' first write is ignored, and only the setpoint write decides the return value.
    ''' </summary>
    Public Function SaveSetPoint(ByVal ctrlname As String, ByVal val As String, ByVal Log As Boolean) As Boolean
        'Calls basic version of save, ignoring Perunit display, and starts the data log first if triggered
        If Log Then
            SaveSettingValueToDevice("uiStartLogging", "1", True, False)
        End If
        Return SaveSettingValueToDevice(ctrlname, val, True, False)
    End Function

    Protected Overrides Sub ControlEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TypeOf sender Is INumericControl Then
            Dim uiNumericCallingControl As INumericControl = CType(sender, INumericControl)
            Dim strCtrlDesc As String = String.Empty
            If CType(sender, Control).Tag IsNot Nothing Then
                strCtrlDesc = CType(sender, Control).Tag.ToString
            End If

            ' The PF controls show both valid bands read fresh from the device. Other controls
            ' show their minimum, maximum and step, but only when all three are non-empty.
            Select Case CType(sender, Control).Name
                Case _view.uiPFPoint1.Name, _view.uiPFPoint2.Name, _view.uiPFSetPoint.Name 'PF Band
                    Dim PFRange As IRegulation.PFRange = GetPFRange()
                    SetStatusBar(strCtrlDesc, String.Format(MLString.ml_string(4771, "LowerBand: {0} to {1}"), PFRange.LowerBand.Min, PFRange.LowerBand.Max), _
                                 String.Format(MLString.ml_string(4772, "UpperBand: {0} to {1}"), PFRange.UpperBand.Min, PFRange.UpperBand.Max), _
                                 String.Format(MLString.ml_string(4773, "Step: {0}"), uiNumericCallingControl.DeviceNumIncrement))

                Case Else
                    With uiNumericCallingControl

                        If .DeviceNumMin <> "" And .DeviceNumMax <> "" And .DeviceNumIncrement <> "" Then
                            Dim strCtrlMin As String = .GetFormattedValue(.DeviceNumMin)
                            Dim strCtrlMax As String = .GetFormattedValue(.DeviceNumMax)
                            Dim strCtrlStep As String = .GetFormattedValue(.DeviceNumIncrement)
                            SetStatusBar(strCtrlDesc, String.Format(MLString.ml_string(4775, "Min :{0}"), strCtrlMin), String.Format(MLString.ml_string(4774, "Max: {0}"), strCtrlMax), String.Format(MLString.ml_string(4773, "Step: {0}"), strCtrlStep))
                        End If
                    End With


            End Select

        End If
        MyBase.ControlEnter(sender, e)

    End Sub

    Private Function GetPFLowerBandMin() As Double

        Return CDbl(GetSettingValueFromDevice("PFSettingsPFLead", True))

    End Function
    Private Function GetPFUpperBandMin() As Double

        Return CDbl(GetSettingValueFromDevice("PFSettingsPFLag", True))

    End Function
    ''' <summary>
    ''' The lower band runs from the device's PF lead setting to -1, and the upper band from the PF
    ''' lag setting to 1. Both are read from the device on every call.
    ''' </summary>
    Private Function GetPFRange() As IRegulation.PFRange
        Dim range As New IRegulation.PFRange
        range.LowerBand.Min = CSng(GetPFLowerBandMin())
        range.LowerBand.Max = -1
        range.UpperBand.Min = CSng(GetPFUpperBandMin())
        range.UpperBand.Max = 1
        Return range
    End Function

    Protected Overrides Sub ControlLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SetStatusBar(String.Empty, String.Empty, String.Empty, String.Empty)

        MyBase.ControlLeave(sender, e)
    End Sub

    Protected Overrides Sub ControlValidating(ByVal sender As System.Object, ByVal e As MainLibrary.ValidatingEventArgs)

        With _view
            Select Case CType(sender, Control).Name
                ' Only the PF step points are checked here. A value is rejected unless it falls in
                ' either band, and the message is built from the same range.
                Case .uiPFPoint1.Name, .uiPFPoint2.Name 'PF Band
                    Dim PFRange As IRegulation.PFRange = GetPFRange()

                    If Not (PFRange.IsInLowerBand(CDbl(CType(sender, INumericControl).Text)) Or PFRange.IsInUpperBand(CDbl(CType(sender, INumericControl).Text))) Then
                        e.Cancel = True
                        e.ErrorMessage = _regApp.BuildErrorMessage(PFRange, CType(sender, INumericControl))
                    End If
            End Select
        End With
    End Sub

    Protected Overrides Sub ShowErrorTypeMessage(ByVal ctl As System.Windows.Forms.Control)
        Select Case ctl.Name
            Case _view.uiPFPoint1.Name, _view.uiPFPoint2.Name 'PF Band
                Dim PFRange As IRegulation.PFRange = GetPFRange()
                ' A PF step point gets the band-based error text, and other controls get the base
                ' message.
                ShowErrorProvider(ctl, _regApp.BuildErrorMessage(PFRange, CType(ctl, INumericControl)))

            Case Else
                MyBase.ShowErrorTypeMessage(ctl)
        End Select

    End Sub

    ''' <summary>
    ''' Setpoint ranges are refreshed from the regulation app before the base updates all controls.
    ''' </summary>
    Private Sub Me_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        UpdateAllRanges()
    End Sub
    Private Sub UpdateAllRanges()
        _regApp.UpdateSetpointRange(View, _view.uiAVRSetPoint, IRegulation.SetpointMode.AVR)
        _regApp.UpdateSetpointRange(View, _view.uiFCRSetPoint, IRegulation.SetpointMode.FCR)
        _regApp.UpdateSetpointRange(View, _view.uiFVRSetPoint, IRegulation.SetpointMode.FVR)
        _regApp.UpdateSetpointRange(View, _view.uiVarSetPoint, IRegulation.SetpointMode.VAR)
        _regApp.UpdateSetpointRange(View, _view.uiPFSetPoint, IRegulation.SetpointMode.PF)
    End Sub

    Private Sub SetStatusBar(ByVal Description As String, ByVal MinPanel As String, ByVal MaxPanel As String, ByVal StepPanel As String)
        _view.uiStatusDescription.Text = Description
        _view.uiMinPanel.Text = MinPanel
        _view.uiMaxPanel.Text = MaxPanel
        _view.uiStepPanel.Text = StepPanel
    End Sub
    ''' <summary>
    ''' GetDESCMode returns one flag per tab page, matched to pages by position. A flag of 1 enables
    ''' every control on the page and keeps its background transparent, and any other value disables
    ''' them and greys the page. Metered panel visibility is set again afterwards for the current
    ''' mode.
    ''' </summary>
    Private Sub EnableTabPagesBasedOnMode()
        If _initialized Then
            Dim enables As List(Of Integer) = _regApp.GetDESCMode(Me)
            Dim Counter As Integer = 0
            'AllSetpointTab
            For Each ctlPage As TabPage In _view.uiTabControl.TabPages
                Dim Enable As Boolean = CBool(enables.Item(Counter) = 1)
                For Each ctl As Control In ctlPage.Controls
                    ctl.Enabled = Enable
                Next
                If Enable Then
                    ctlPage.BackColor = Color.Transparent

                Else
                    ctlPage.BackColor = Color.LightGray

                End If

                Counter += 1
            Next
            If GetDisplayMode() = DisplayModeType.Perunit Then
                _view.uiMeterPanelPU.Visible = True
                _view.uiMeterPanel.Visible = False
            Else
                _view.uiMeterPanelPU.Visible = False
                _view.uiMeterPanel.Visible = True
            End If


            _view.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Each style change builds a new font from the current one, so only bold or regular changes
    ''' and the family and size stay the same.
    ''' </summary>
    Private Sub SetMeterStyle(ByVal ctrl As Control, ByVal modeOn As Boolean)
        If modeOn Then
            ctrl.BackColor = Color.Black
            ctrl.ForeColor = Color.DodgerBlue
            ctrl.Font = New Font(ctrl.Font, FontStyle.Bold)
        Else
            ctrl.BackColor = SystemColors.Control
            ctrl.ForeColor = SystemColors.WindowText
            ctrl.Font = New Font(ctrl.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub RefreshScreenStatus() Handles _view.RefreshScreenStatus
        If GetDisplayMode() = DisplayModeType.Perunit Then
            _view.uiMeterPanelPU.Visible = True
            _view.uiMeterPanel.Visible = False
        Else
            _view.uiMeterPanelPU.Visible = False
            _view.uiMeterPanel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The setting is read on every call. Any value other than "0" means per-unit, so a mode change
    ''' applies the next time the mode is checked.
    ''' </summary>
    Private Function GetDisplayMode() As DisplayModeType
        GetDisplayMode = DisplayModeType.Normal

        If App.GetSettingValue("ThresholdDisplayMode") <> "0" Then
            GetDisplayMode = DisplayModeType.Perunit
        End If

    End Function

    ''' <summary>
    ''' Controls not shown (the hidden panel of each pair, the tab pages not selected, and every control
    ''' before the window shows) are left as the controller set them, whatever the base would return.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        If ctl.Visible = True Then
            Return MyBase.GetControlState(ctl)
        Else
            Return BaseMeterController.ControlStateEnum.HandledOnController
        End If
    End Function

    ''' <summary>
    ''' Uses the same visibility rule as GetControlState, applied to the offline state.
    ''' </summary>
    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        If ctl.Visible = True Then
            Return MyBase.GetOfflineControlState(ctl)
        Else
            Return BaseMeterController.ControlStateEnum.HandledOnController
        End If
    End Function

    ''' <summary>
    ''' Marshals to the UI thread when needed. The update is skipped until the base's Initialized
    ''' flag is set.
    ''' </summary>
    Protected Overrides Sub UpdateMeterControls()
        If View Is Nothing Then
            Exit Sub
        ElseIf View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf UpdateMeterControls))
        Else
            If Initialized Then
                UpdateAllControls()
            End If
        End If
    End Sub
    'help with delay for refresh purposes
    Private Sub PauseSetpointRefresh()
        ' Suppresses metered refresh of the setpoint controls until the delay timer clears the
        ' flag.
        _ignoreRefreshSetpoints = True
    End Sub
    Private Sub UnPauseSetpointRefresh()
        ' Disabling the timer first discards any pending tick, so the 750 ms count starts again
        ' from the latest action.
        _view.uiDelay.Enabled = False
        CallFunctionWithDelay(AddressOf ResetIgnoreRefresh, 750)
    End Sub
    Private Sub ResetIgnoreRefresh()
        _ignoreRefreshSetpoints = False
    End Sub
    ''' <summary>
    ''' Only one delayed call can be pending. A new call replaces the stored delegate and restarts
    ''' the timer with the new interval.
    ''' </summary>
    Private Sub CallFunctionWithDelay(ByVal fn As MethodInvoker, ByVal delay As Integer)
        _fnDelay = fn
        _view.uiDelay.Interval = delay
        'set delay timer
        _view.uiDelay.Enabled = True
    End Sub
    ''' <summary>
    ''' The timer is disabled before the call, so the delayed method runs once per arming.
    ''' </summary>
    Private Sub TimerDelayTick() Handles _view.TimerDelayTick
        'disable the timer (one time only)
        _view.uiDelay.Enabled = False
        _fnDelay.Invoke()
    End Sub
End Class
