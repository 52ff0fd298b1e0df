''' <summary>
''' Drives the control view. During initialization it caches the view as a ControlView. After each
''' controls update it relabels the emergency-stop button. It also overrides per-control enabling:
''' the button's text and confirmation prompt follow the emergency-stop LED, and the engine control
''' group stays disabled while the auto-mode LED reads 0, with every other case left to the base
''' class handler.
''' </summary>
Public Class ControlViewController
    Inherits Basler.IXSATRO.IEM_2020.AppMeterController

    ''' <summary>
    ''' Each read calls MLString.Add afresh; the four captions are not cached.
    ''' </summary>
    Public Shared ReadOnly Property E_STOP_STATUS_0 As String
        Get
            Return MLString.Add("Emergency Stop")
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_STATUS_1 As String
        Get
            Return MLString.Add("Emergency Reset")
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_STOP As String
        Get
            Return MLString.Add("Are You Sure You Want To Stop?")
        End Get
    End Property

    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_RESET As String
        Get
            Return MLString.Add("Are You Sure You Want To Reset?")
        End Get
    End Property

    Private _view As ControlView

    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'UI 810 and Newer Updates
        With _view
            ' LED state 1 offers a reset; 0 and any other value fall back to the stop text and
            ' prompt, so an unexpected state shows the stop action.
            Select Case .uiEmergencyStopLed.LEDState
                Case 0
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
                Case 1
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_1
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_RESET
                Case Else
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
            End Select

        End With
    End Sub

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast comes before MyBase.Initialize so that _view is already set if the base calls
        ' the overridden handlers during its own setup.
        _view = CType(Me.View, ControlView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        With _view
            'UI 810 and Newer References
            If ctl.Name = .uiEngineControlGroup.Name Then
                If _view.uiAutoModeLed.LEDState = 0 Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Else
                MyBase.SetCtlEnabledState_Handler(ctl)
            End If

        End With
    End Sub



End Class
