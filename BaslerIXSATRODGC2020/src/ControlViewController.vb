' Runs the control screen. After each control refresh it sets the emergency stop button's caption
' and confirmation prompt from the emergency stop LED. It also decides whether the breaker and
' engine control groups may be enabled. _view is assigned before the base Initialize runs, so it
' is already set when base code executes. Both breaker status LEDs start in the disabled state
' until the enabled-state handler releases them.
Imports Basler.IXSATRO.DataLibrary

Public Class ControlViewController
    Inherits AppMeterController

    Private _view As ControlView

    Private Const DISABLED_STATE As Integer = 2


#Region "Field Constants"

    Public Shared ReadOnly Property E_STOP_STATUS_0() As String
        Get
            Return MLString.ml_string(306, "Emergency Stop") 'Do not change this literal - it is linked to a logic signal
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_STATUS_1() As String
        Get
            Return MLString.ml_string(530, "Emergency Reset") 'Do not change this literal - it is linked to a logic signal
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_STOP() As String
        Get
            Return MLString.ml_string(531, "Are You Sure You Want To Stop?") 'Do not change this literal - it is linked to a logic signal
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_RESET() As String
        Get
            Return MLString.ml_string(532, "Are You Sure You Want To Reset?") 'Do not change this literal - it is linked to a logic signal
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Only DLED2 switches the button to the reset caption and reset prompt. DLED1 and every other
    ''' LED state fall back to the stop caption and prompt.
    ''' </summary>
    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        With _view
            Select Case .uiEmergencyStopLed.LEDState
                Case CustomControls.BaslerLed.LEDStates.DLED1
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
                Case CustomControls.BaslerLed.LEDStates.DLED2
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_1
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_RESET
                Case Else
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
            End Select
        End With
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' The DirectCast throws if the base View is not a ControlView, so this controller only
        ' works with that view type.
        _view = DirectCast(View, ControlView)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        '---------Set Brkr Status Leds Initial Status------------
        _view.uiGenBrkrStatusLed.SetLEDState(CustomControls.BaslerLed.LEDStates.DLED_DISABLED, False)
        _view.uiMainsBrkrStatusLed.SetLEDState(CustomControls.BaslerLed.LEDStates.DLED_DISABLED, False)
    End Sub

    ''' <summary>
    ''' Each breaker group is allowed only when its breaker is configured in the Adjusted settings
    ''' and the auto mode LED is not DLED1. A group that fails this is disabled without consulting
    ''' the base handler.
    ''' </summary>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        With _view
            Select Case ctl.Name

                Case .uiMainsBrkrGroup.Name
                    If CType(Dgc2020.MainsBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Adjusted), Boolean) _
                    AndAlso (_view.uiAutoModeLed.LEDState <> CustomControls.BaslerLed.LEDStates.DLED1) Then
                        MyBase.SetCtlEnabledState_Handler(ctl)
                        .uiMainsBrkrStatusLed.DisableUpdates = False
                    Else
                        ' In the disabled branch the LED is forced to DLED_DISABLED and
                        ' DisableUpdates is raised. The enabled branch clears the flag again, so
                        ' the two branches must stay paired.
                        ctl.Enabled = False
                        .uiMainsBrkrStatusLed.SetLEDState(CustomControls.BaslerLed.LEDStates.DLED_DISABLED, False)
                        .uiMainsBrkrStatusLed.DisableUpdates = True
                    End If

                Case .uiGenBrkrGroup.Name
                    If CType(Dgc2020.GenBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Adjusted), Boolean) _
                    AndAlso (_view.uiAutoModeLed.LEDState <> CustomControls.BaslerLed.LEDStates.DLED1) Then
                        MyBase.SetCtlEnabledState_Handler(ctl)
                        .uiGenBrkrStatusLed.DisableUpdates = False
                    Else
                        ctl.Enabled = False
                        .uiGenBrkrStatusLed.SetLEDState(CustomControls.BaslerLed.LEDStates.DLED_DISABLED, False)
                        .uiGenBrkrStatusLed.DisableUpdates = True
                    End If

                Case .uiEngineControlGroup.Name
                    ' Engine controls are disabled whenever the auto mode LED shows DLED1. In
                    ' every other state the base handler decides.
                    If (_view.uiAutoModeLed.LEDState = CustomControls.BaslerLed.LEDStates.DLED1) Then
                        ctl.Enabled = False
                    Else
                        MyBase.SetCtlEnabledState_Handler(ctl)
                    End If

                ' Controls not named above keep the base handler's rules unchanged.
                Case Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
            End Select
        End With
    End Sub


End Class
