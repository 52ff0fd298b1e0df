' Sets the emergency-stop button's caption and confirmation prompt from the emergency-stop LED
' each time the base controller raises ControlsUpdated. The four shared properties supply the
' texts by calling MLString.ml_string with an id and English text on every read.
Option Strict On
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary

Public Class ControlViewController
    Inherits BaseMeterController

    Public Sub New()
        MyBase.New()
    End Sub
    Public Shared ReadOnly Property E_STOP_STATUS_0() As String
        Get
            Return MLString.ml_string(4261, "Emergency Stop")
        End Get
    End Property
    Public Shared ReadOnly Property E_STOP_STATUS_1() As String
        Get
            Return MLString.ml_string(491, "Emergency Reset")
        End Get
    End Property
    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_STOP() As String
        Get
            Return MLString.ml_string(189, "Are You Sure You Want To Stop?")
        End Get
    End Property
    Public Shared ReadOnly Property E_STOP_PROMPT_MESS_RESET() As String
        Get
            Return MLString.ml_string(492, "Are You Sure You Want To Reset?")
        End Get
    End Property
    ''' <summary>
    ''' Typed reference to the base View, assigned in Initialize and read by the ControlsUpdated
    ''' handler.
    ''' </summary>
    Private _view As ControlView

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast happens before MyBase.Initialize, so _view is already set if the base raises
        ' ControlsUpdated during initialization.
        _view = CType(View, ControlView)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' LED state 1 selects the reset caption and prompt; state 0 and any other value, for example
    ''' 2, fall back to the stop caption and prompt.
    ''' </summary>
    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        With _view
            If .uiEmergencyStopLed.LEDState = 0 Then
                .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
            ElseIf .uiEmergencyStopLed.LEDState = 1 Then
                .uiEmergencyStopButton.Text = E_STOP_STATUS_1
                .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_RESET
            Else
                .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
            End If
        End With
    End Sub
End Class
