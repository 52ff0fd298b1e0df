Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The DGC2020ES version of the ControlViewController.
''' </summary>
''' <remarks></remarks>
Public Class ControlViewController
  Inherits AppMeterController

#Region "Member Variables"

  Private _view As ControlView
  ''' <summary>
  ''' LED state value that these controllers use to show a breaker status LED as unavailable.
  ''' </summary>
  Private Const DISABLED_STATE As Integer = 2

#End Region

#Region "Constants"

  Public Shared ReadOnly Property E_STOP_STATUS_0 As String
    Get
      Return MLString.ml_string(306, "Emergency Stop")
    End Get
  End Property

  Public Shared ReadOnly Property E_STOP_STATUS_1 As String
    Get
      Return MLString.ml_string(530, "Emergency Reset")
    End Get
  End Property

  Public Shared ReadOnly Property E_STOP_PROMPT_MESS_STOP As String
    Get
      Return MLString.ml_string(531, "Are You Sure You Want To Stop?")
    End Get
  End Property

  Public Shared ReadOnly Property E_STOP_PROMPT_MESS_RESET As String
    Get
      Return MLString.ml_string(532, "Are You Sure You Want To Reset?")
    End Get
  End Property

#End Region

#Region "Methods"

  ''' <summary>
  ''' Configure the display to the current state of the Emergency Stop LED
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    With _view
      ' Only state 1 counts as emergency stop. Every other state, including unknown ones, offers
      ' the stop action, so the button text and its confirmation prompt always agree.
      Select Case .uiEmergencyStopLed.LEDState
        Case 0 'Running
          .uiEmergencyStopButton.Text = E_STOP_STATUS_0
          .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
        Case 1 'E-Stop
          .uiEmergencyStopButton.Text = E_STOP_STATUS_1
          .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_RESET
        Case Else 'Unknown
          .uiEmergencyStopButton.Text = E_STOP_STATUS_0
          .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
      End Select
    End With
  End Sub

#End Region

#Region "Overrides"

  ''' <summary>
  ''' Calls the derived class's initialize function
  ''' </summary>
  ''' <param name="app"></param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
             ByVal viewNameSuffix As String, ByVal viewText As String)
    ' Cast before MyBase.Initialize so _view is set before any base setup runs. Both
    ' SetCtlEnabledState_Handler and the ControlsUpdated handler dereference it.
    _view = CType(View, ControlView)
    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' Initialize the breaker status LEDs to disabled state.
    _view.uiGenBrkrStatusLed.SetLEDState(DISABLED_STATE, False)
    ' Both breaker LEDs start out disabled. They leave that state only when
    ' SetCtlEnabledState_Handler enables their group.
    _view.uiMainsBrkrStatusLed.SetLEDState(DISABLED_STATE, False)

  End Sub

  ''' <summary>
  ''' Checks control name for prefix, then calls the base function to determine if the control
  ''' should be enabled.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

    With _view
      Select Case ctl.Name

        Case .uiMainsBrkrGroup.Name
          ' The mains breaker group needs two things: a mains breaker configured in the Actual
          ' settings, and auto mode not off. Failing either one disables the group.
          If DGC2020ES.MainsBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual) AndAlso
             _view.uiAutoModeLed.LEDState <> CustomControls.BaslerModeControlBinary.AutoModeOff Then
            MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
            ' Updates are switched back on every time the group is enabled. This undoes the Else
            ' branch below.
            .uiMainsBrkrStatusLed.DisableUpdates = False
          Else
            ctl.Enabled = False ' Disable mains breaker control
            ' The LED is forced to the disabled state first, and only then are its updates
            ' turned off.
            .uiMainsBrkrStatusLed.SetLEDState(DISABLED_STATE, False)
            .uiMainsBrkrStatusLed.DisableUpdates = True
          End If

        Case .uiGenBrkrGroup.Name
          ' Same rule as the mains breaker, applied to the generator breaker configuration.
          If DGC2020ES.GenBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual) AndAlso
             _view.uiAutoModeLed.LEDState <> CustomControls.BaslerModeControlBinary.AutoModeOff Then
            MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
            .uiGenBrkrStatusLed.DisableUpdates = False
          Else
            ctl.Enabled = False ' Disable generator breaker control
            .uiGenBrkrStatusLed.SetLEDState(DISABLED_STATE, False)
            .uiGenBrkrStatusLed.DisableUpdates = True
          End If

        Case .uiEngineControlGroup.Name
          ' Engine controls depend only on auto mode, not on whether any breaker is configured.
          If _view.uiAutoModeLed.LEDState = CustomControls.BaslerModeControlBinary.AutoModeOff Then
            ctl.Enabled = False
          Else
            MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
          End If

        Case Else
          MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
      End Select
    End With

  End Sub

#End Region

End Class
