Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Inherits from the AppController and adds the ability to enable and disable controls based
''' on the status of a combo box control.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class AnalogInputsController
  Inherits AppController

  Protected Sub New()
    MyBase.new()
  End Sub

  ''' <summary>
  ''' Used when the control is enabled/disabled based on a selection typically from a key 
  ''' value that is populated based on the device.
  ''' One of the two rules must be added to this control.
  ''' </summary>
  ''' <remarks></remarks>
  Public MustOverride ReadOnly Property InputModeControl() As String
  Public MustOverride ReadOnly Property CurrentControls() As String()
  Public MustOverride ReadOnly Property VoltageControls() As String()

  ''' <summary>
  ''' Add the onscreen rules as needed after the controllers have been loaded and the controls have
  ''' all been added to the screen
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub RemoteAnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    Me.AddRule(InputModeControl, AddressOf InputSetupModeChanged)
  End Sub

  Private Sub RemoteAnalogInputsController_ControlsUpdated() Handles MyBase.ControlsUpdated
    ' Also reruns after every controls update, so values loaded into the screen set the enable
    ' state, not only user changes.
    InputSetupModeChanged()

  End Sub

  ''' <summary>
  ''' Disables the input control if the setting is disabled.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub InputSetupModeChanged()
    ' Exactly one group is enabled at a time. Index 0 enables the current controls; any other
    ' index, including -1 for no selection, enables the voltage controls.
    If Me.GetSelectedIndex(InputModeControl) = 0 Then ' 4 -20 ma
      Me.SetEnabled(CurrentControls, True)
      Me.SetEnabled(VoltageControls, False)
    Else ' 0-5 Volts
      Me.SetEnabled(CurrentControls, False)
      Me.SetEnabled(VoltageControls, True)
    End If
  End Sub

End Class
