' Turns user actions on the step response screen into events. Button clicks, percent box
' validation, spin validation, tab changes and timer ticks each raise a matching event, and the
' handlers here do no device work themselves. Raise and lower clicks first call AdjustSetpoint,
' which raises TriggerLogging when data logging is ticked, so logging listeners hear of a change
' before the change request itself; restore and set clicks skip that step. Three timers drive
' periodic events, and the auto-refresh checkbox switches the setpoint timer on and off. On load,
' each per-unit control is placed over its counterpart so that either one can occupy the same
' spot.
Imports Basler.IXSATRO.MainLibrary

Partial Friend Class StepResponseView
  Inherits BaseMeterView

#Region " Screen-Specific Event Classes "
  'the following variables are all routed through to the controller, otherwise this screen view 
  'wouldn't get anywhere

  Public Delegate Sub StartMonitoringEventHandler()
  Public Delegate Sub StopMonitoringEventHandler()

  'mimics delegate behavior for passing values back to controller
  Public Delegate Sub VARRaiseEventHandler()
  Public Delegate Sub VARSetUpperEventHandler()
  Public Delegate Sub VARLowerEventHandler()
  Public Delegate Sub VARSetLowerEventHandler()
  Public Delegate Sub VARResetEventHandler()
  Public Delegate Sub PFRaiseEventHandler()
  Public Delegate Sub PFSetUpperEventHandler()
  Public Delegate Sub PFLowerEventHandler()
  Public Delegate Sub PFSetLowerEventHandler()
  Public Delegate Sub PFResetEventHandler()
  Public Delegate Sub TabChangeEventHandler()
  ''' <summary>
  ''' Unlike the parameterless handlers around them, the two spin validating delegates carry the
  ''' control's validating args through to whoever handles the event.
  ''' </summary>
  Public Delegate Sub PFSpinChangeValidatingEventHandler(e As CustomControls.SpinChangeValidatingEventArgs)
  Public Delegate Sub VARSpinChangeValidatingEventHandler(e As CustomControls.SpinChangeValidatingEventArgs)
  Public Delegate Sub TriggerLoggingEventHandler()
  Public Delegate Sub RefreshSetpointsEventHandler()
  Public Delegate Sub TurnOffRefreshSetpointsEventHandler()
  Public Delegate Sub TurnOnRefreshSetpointsEventHandler()
  Public Delegate Sub TimerDelayTickEventHandler()
  Public Delegate Sub RefreshScreenStatusEventHandler()
  Public Delegate Sub EnterControlEventHandler(ctrl As Control)
  Public Delegate Sub ClearStatusEventHandler()
  Public Delegate Sub CloseFormEventHandler()

  'Meter Panel
  Public Delegate Sub AVRLowerEventHandler()
  Public Delegate Sub FCRLowerEventHandler()
  Public Delegate Sub FVRLowerEventHandler()
  Public Delegate Sub AVRResetEventHandler()
  Public Delegate Sub FCRResetEventHandler()
  Public Delegate Sub FVRResetEventHandler()
  Public Delegate Sub AVRRaiseEventHandler()
  Public Delegate Sub FCRRaiseEventHandler()
  Public Delegate Sub FVRRaiseEventHandler()

  'Percent control events
  Public Delegate Sub AVRPercentUpperValidatedEventHandler()
  Public Delegate Sub AVRPercentLowerValidatedEventHandler()
  Public Delegate Sub FCRPercentUpperValidatedEventHandler()
  Public Delegate Sub FCRPercentLowerValidatedEventHandler()
  Public Delegate Sub FVRPercentUpperValidatedEventHandler()
  Public Delegate Sub FVRPercentLowerValidatedEventHandler()

  'Step Response specific events

#End Region  'Screen Specific Event Classes

#Region " Direct Screen Functions "
  ''' <summary>
  ''' Me.Close goes through FormClosing below, so the exit button also leads to CloseForm being
  ''' raised.
  ''' </summary>
  Private Sub uiExit_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles uiExit.Click

    ' Close this view.
    Me.Close()
  End Sub

  ''' <summary>
  ''' The setpoint timer is stopped before listeners are told, so no tick can raise RefreshSetpoints
  ''' while the form is being torn down; the close itself is never cancelled here.
  ''' </summary>
  Private Sub StepResponseView_FormClosing( _
      ByVal sender As System.Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles MyBase.FormClosing
    'set the timer ui control to disabled so no extraneous operations are done while the form is closing
    Me.uiRefreshSetpoints.Enabled = False
    ' Pass the close event up to the parent.
    RaiseEvent CloseForm()
  End Sub
#End Region  'Direct Screen Functions

#Region " Meter Panel Functions "

  ''' <summary>
  ''' Every raise and lower handler keeps this order: AdjustSetpoint runs first, so a ticked logging
  ''' request is raised before the AVRRaise request.
  ''' </summary>
  Private Sub uiAVRSendRaise_Click(sender As System.Object, e As System.EventArgs) Handles uiAVRSendRaise.Click
    Call AdjustSetpoint()
    RaiseEvent AVRRaise()
  End Sub

  Private Sub uiAVRSendLower_Click(sender As System.Object, e As System.EventArgs) Handles uiAVRSendLower.Click
    Call AdjustSetpoint()
    RaiseEvent AVRLower()
  End Sub

  ''' <summary>
  ''' Restore raises AVRReset without calling AdjustSetpoint, so a reset never raises a logging
  ''' trigger; the FCR and FVR restores behave the same way.
  ''' </summary>
  Private Sub uiAVRRestore_Click(sender As System.Object, e As System.EventArgs) Handles uiAVRRestore.Click
    RaiseEvent AVRReset()
  End Sub

  ''' <summary>
  ''' Same sequence as the AVR pair: the logging check runs first, then the FCR request is raised.
  ''' </summary>
  Private Sub uiFCRSendRaise_Click(sender As System.Object, e As System.EventArgs) Handles uiFCRSendRaise.Click
    Call AdjustSetpoint()
    RaiseEvent FCRRaise()
  End Sub

  Private Sub uiFCRSendLower_Click(sender As System.Object, e As System.EventArgs) Handles uiFCRSendLower.Click
    Call AdjustSetpoint()
    RaiseEvent FCRLower()
  End Sub

  Private Sub uiFCRRestore_Click(sender As System.Object, e As System.EventArgs) Handles uiFCRRestore.Click
    RaiseEvent FCRReset()
  End Sub

  ''' <summary>
  ''' Same sequence again for FVR: the logging check runs first, then the raise or lower request.
  ''' </summary>
  Private Sub uiFVRSendRaise_Click(sender As System.Object, e As System.EventArgs) Handles uiFVRSendRaise.Click
    Call AdjustSetpoint()
    RaiseEvent FVRRaise()
  End Sub

  Private Sub uiFVRSendLower_Click(sender As System.Object, e As System.EventArgs) Handles uiFVRSendLower.Click
    Call AdjustSetpoint()
    RaiseEvent FVRLower()
  End Sub

  Private Sub uiFVRRestore_Click(sender As System.Object, e As System.EventArgs) Handles uiFVRRestore.Click
    RaiseEvent FVRReset()
  End Sub
#End Region  'Meter Panel Functions

#Region " Step Response Functions "

  ''' <summary>
  ''' The point 1 and point 2 send buttons map to VARRaise and VARLower respectively, each after the
  ''' logging check.
  ''' </summary>
  Private Sub uiVARSendPoint1_Click(sender As System.Object, e As System.EventArgs) Handles uiVARSendPoint1.Click
    Call AdjustSetpoint()
    RaiseEvent VARRaise()
  End Sub

  Private Sub uiVARSendPoint2_Click(sender As System.Object, e As System.EventArgs) Handles uiVARSendPoint2.Click
    Call AdjustSetpoint()
    RaiseEvent VARLower()
  End Sub

  Private Sub uiVARRestore_Click(sender As System.Object, e As System.EventArgs) Handles uiVARRestore.Click
    RaiseEvent VARReset()
  End Sub

  ''' <summary>
  ''' PF has no send point 1 or point 2 handlers in this file, so PFRaise and PFLower are never
  ''' raised from here; only reset and the set buttons below are.
  ''' </summary>
  Private Sub uiPFRestore_Click(sender As System.Object, e As System.EventArgs) Handles uiPFRestore.Click
    RaiseEvent PFReset()
  End Sub

  ''' <summary>
  ''' WinForms fires SelectedIndexChanged for index changes made in code as well as for user clicks,
  ''' so TabChange can be raised without any user action.
  ''' </summary>
  Private Sub uiTabControl_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles uiTabControl.SelectedIndexChanged
    RaiseEvent TabChange()
  End Sub

  ''' <summary>
  ''' Each per-unit control is moved to the exact position of its counterpart. For example, if
  ''' uiMeterPanel sits at Top 40, Left 12, then uiMeterPanelPU is moved to 40, 12, and the two
  ''' overlap exactly.
  ''' </summary>
  Private Sub StepResponseView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    Me.uiMeterPanelPU.Top = Me.uiMeterPanel.Top
    Me.uiMeterPanelPU.Left = Me.uiMeterPanel.Left

    Me.uiStepPoint1PU.Top = Me.uiStepPoint1.Top
    Me.uiStepPoint1PU.Left = Me.uiStepPoint1.Left

    Me.uiCurrentSetpointPU.Top = Me.uiCurrentSetPoint.Top
    Me.uiCurrentSetpointPU.Left = Me.uiCurrentSetPoint.Left

    Me.uiStepPoint2PU.Top = Me.uiStepPoint2.Top
    Me.uiStepPoint2PU.Left = Me.uiStepPoint2.Left


    ' Both meter panels get identical anchors, so they stay pinned to the top and widen together
    ' when the form is resized. With different anchors, the overlaid panels would drift apart
    ' after a resize.
    Me.uiMeterPanelPU.Anchor = DirectCast((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.uiMeterPanel.Anchor = DirectCast((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
  End Sub

  ''' <summary>
  ''' Public, unlike the handlers here. It raises TriggerLogging only while uiTriggerDataLog is
  ''' checked and otherwise does nothing.
  ''' </summary>
  Public Sub AdjustSetpoint()
    If uiTriggerDataLog.Checked Then
      RaiseEvent TriggerLogging()
    End If
  End Sub

  ''' <summary>
  ''' The "a" set buttons raise VARSetUpper and VARSetLower directly, with no logging check, unlike
  ''' the point 1 and point 2 send buttons.
  ''' </summary>
  Private Sub uiVARSendPoint1a_Click(sender As System.Object, e As System.EventArgs) Handles uiVARSendPoint1a.Click
    RaiseEvent VARSetUpper()
  End Sub

  Private Sub uiVARSendPoint2a_Click(sender As System.Object, e As System.EventArgs) Handles uiVARSendPoint2a.Click
    RaiseEvent VARSetLower()
  End Sub

  ''' <summary>
  ''' This is the PF counterpart of the VAR set buttons: it raises the event directly with no
  ''' AdjustSetpoint call.
  ''' </summary>
  Private Sub uiPFSendPoint1a_Click(sender As System.Object, e As System.EventArgs) Handles uiPFSendPoint1a.Click
    RaiseEvent PFSetUpper()
  End Sub

  Private Sub uiPFSendPoint2a_Click(sender As System.Object, e As System.EventArgs) Handles uiPFSendPoint2a.Click
    RaiseEvent PFSetLower()
  End Sub

  ''' <summary> This event is triggered when the user has entered a point 
  ''' 1 or point 2 set point and then pressed the enter key 
  ''' Every time that happens we need to make sure we have valid values </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"> gives us access to the set point value and the 
  ''' field format of that value </param>
  ''' <remarks></remarks>
  Private Sub uiVarSetPoint_SpinChangeValidating(sender As Object, e As IXSATRO.CustomControls.SpinChangeValidatingEventArgs) Handles uiVarSetPoint.SpinChangeValidating
    ' The same args object is forwarded unchanged; no range or format check happens in this
    ' handler.
    RaiseEvent VARSpinChangeValidating(e)
  End Sub

  Private Sub uiAVRRaisePercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiAVRRaisePercent.Validated
    RaiseEvent AVRPercentUpperValidated()
  End Sub

  Private Sub uiAVRLowerPercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiAVRLowerPercent.Validated
    RaiseEvent AVRPercentLowerValidated()
  End Sub

  Private Sub uiFCRRaisePercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiFCRRaisePercent.Validated
    RaiseEvent FCRPercentUpperValidated()
  End Sub

  Private Sub uiFCRLowerPercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiFCRLowerPercent.Validated
    RaiseEvent FCRPercentLowerValidated()
  End Sub

  Private Sub uiFVRRaisePercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiFVRRaisePercent.Validated
    RaiseEvent FVRPercentUpperValidated()
  End Sub

  Private Sub uiFVRLowerPercent_Validated(sender As System.Object, e As System.EventArgs) Handles uiFVRLowerPercent.Validated
    RaiseEvent FVRPercentLowerValidated()
  End Sub

  ''' <summary>
  ''' The Enabled state of uiRefreshSetpoints follows the checkbox, so RefreshSetpoints ticks only
  ''' occur while auto refresh is checked. Listeners are notified of each switch in either
  ''' direction.
  ''' </summary>
  Private Sub uiAutoRefreshSetpoints_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiAutoRefreshSetpoints.CheckedChanged
    If Me.uiAutoRefreshSetpoints.Checked Then
      Me.uiRefreshSetpoints.Enabled = True
      RaiseEvent TurnOnRefreshSetpoints()
    Else
      Me.uiRefreshSetpoints.Enabled = False
      RaiseEvent TurnOffRefreshSetpoints()
    End If
  End Sub

  ''' <summary> Raise an event with the same name, to update the setpoints </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub uiRefreshSetpoints_Tick(sender As System.Object, e As System.EventArgs) Handles uiRefreshSetpoints.Tick
    ' WinForms timer ticks run on the UI thread, so a new tick cannot start while a previous
    ' RefreshSetpoints handler is still running.
    RaiseEvent RefreshSetpoints()
  End Sub

  ''' <summary> Tips on initializing with a delay  
  ''' http://stackoverflow.com/questions/5985573/running-functions-with-timerelapsed-with-a-delay-before-starting 
  ''' Raise an event with the same name, to update the AVR, FCR and FVR picture boxes
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub uiDelay_Tick(sender As System.Object, e As System.EventArgs) Handles uiDelay.Tick
    ' This handler leaves uiDelay running, so TimerDelayTick is raised on every tick until
    ' something stops the timer.
    RaiseEvent TimerDelayTick()
  End Sub

  Private Sub uiRefreshScreenStatus_Tick(sender As System.Object, e As System.EventArgs) Handles uiRefreshScreenStatus.Tick
    ' Each tick raises RefreshScreenStatus; nothing in this file enables or disables
    ' uiRefreshScreenStatus.
    RaiseEvent RefreshScreenStatus()
  End Sub


#End Region  'Step Response Functions


End Class 'StepResponseView
