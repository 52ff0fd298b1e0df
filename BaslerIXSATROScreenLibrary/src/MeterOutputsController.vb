' Fills an output status table in the same way as the inputs screen, but driven by the IIoApp
' output labels, bits and on/off texts. When the base raises AutoGenControlsAdded, header texts
' are set, and each row's LED, static label, label and state label are found by name, aligned,
' bound to their output bit and cached in public arrays. ControlsUpdated marshals onto the UI
' thread and then writes each row's label and on or off state text. Setup must run before updates,
' because updates index the cached arrays.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterOutputsController
  Inherits BaseMeterController

  Public _leds() As BaslerLEDAndLabel
  Public _labels() As BaslerLabel
  Public _stateLabels() As BaslerLabel
  Public _staticLabels() As BaslerLabel
  Private _ioApp As IIoApp


  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' Throws InvalidCastException if the application is not an IIoApp.
    _ioApp = CType(app, IIoApp)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub MeterOutputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AutoGenView.ControlTable("HeaderStaticLabel").Text = MLString.Ml_string(1247, "Physical Output")
    AutoGenView.ControlTable("HeaderLabel").Text = MLString.Ml_string(1248, "Output Label")
    AutoGenView.ControlTable("HeaderStatus").Text = ""
    AutoGenView.ControlTable("HeaderStateLabel").Text = MLString.Ml_string(634, "Status")

    ' OutputLabels sets the row count, and names are 1-based, so index 0 maps to "Output1Status",
    ' "Output1Label" and so on.
    Dim loopCount = _ioApp.OutputLabels.Length

    Dim leds(loopCount - 1) As BaslerLEDAndLabel
    Dim labels(loopCount - 1) As BaslerLabel
    Dim stateLabels(loopCount - 1) As BaslerLabel
    Dim staticLabels(loopCount - 1) As BaslerLabel

    For loopIdx = 0 To loopCount - 1
      leds(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Output{0}Status", loopIdx + 1)), BaslerLEDAndLabel)
      ' OutputBits must have at least as many entries as OutputLabels.
      leds(loopIdx).Bit = _ioApp.OutputBits(loopIdx)
      leds(loopIdx).UseDescription = False

      ' Static labels are only aligned and cached here and get no text.
      staticLabels(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Output{0}StaticLabel", loopIdx + 1)), BaslerLabel)
      staticLabels(loopIdx).TextAlign = ContentAlignment.BottomLeft
      labels(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Output{0}Label", loopIdx + 1)), BaslerLabel)
      labels(loopIdx).TextAlign = ContentAlignment.BottomLeft
      stateLabels(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Output{0}StateLabel", loopIdx + 1)), BaslerLabel)
      stateLabels(loopIdx).TextAlign = ContentAlignment.BottomLeft
    Next
    ' The arrays become visible only after the loop finishes, and the update handler indexes them.
    _leds = leds
    _labels = labels
    _stateLabels = stateLabels
    _staticLabels = staticLabels
  End Sub

  Private Sub MeterOutputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
    ' A call from another thread is re-posted to the UI thread through Invoke.
    If DirectCast(View, Control).InvokeRequired Then
      DirectCast(View, Control).Invoke(New ControlsUpdateDelegate(AddressOf MeterOutputsController_ControlsUpdated), initializedState)
    Else
      Dim labels() As String = _ioApp.OutputLabels
      Dim offLabels() As String = _ioApp.OutputOffLabels
      Dim onLabels() As String = _ioApp.OutputOnLabels

      ' The current OutputLabels length must not exceed the row count cached during setup.
      For labelIdx As Integer = 0 To labels.Length - 1
        CType(_labels(labelIdx), Label).Text = labels(labelIdx)
        ' Off selects the off text, and every other LED state selects the on text.
        If Me._leds(labelIdx).LEDState = SettingBitBoolean.SettingBitBooleanState.Off Then
          CType(_stateLabels(labelIdx), Label).Text = offLabels(labelIdx)
        Else
          CType(_stateLabels(labelIdx), Label).Text = onLabels(labelIdx)
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Matches the ControlsUpdated handler signature so Invoke can call it back.
  ''' </summary>
  Private Delegate Sub ControlsUpdateDelegate(initializedState As Boolean)

End Class
