' Fills an input status table: the application is taken as an IIoApp, and when the base raises
' AutoGenControlsAdded the header texts are set and, for each entry in InputLabels, the row's LED,
' label and state-label controls are looked up by name, bound to their input bit and cached in
' arrays. On each ControlsUpdated the handler moves itself onto the UI thread and rewrites every
' row's label and its on/off state text from the cached controls. The update path depends on the
' arrays filled during setup, so it has nothing to write to until AutoGenControlsAdded has run.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterInputsController
  Inherits BaseMeterController

  Private _leds() As BaslerLEDAndLabel
  Private _labels() As BaslerLabel
  Private _stateLabels() As BaslerLabel
  Private _ioApp As IIoApp


  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' CType raises InvalidCastException if the application does not implement IIoApp.
    _ioApp = CType(app, IIoApp)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub MeterInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AutoGenView.ControlTable("HeaderStaticLabel").Text = MLString.Ml_string(632, "Physical Input")
    AutoGenView.ControlTable("HeaderLabel").Text = MLString.Ml_string(633, "Input Label")
    AutoGenView.ControlTable("HeaderStatus").Text = ""
    AutoGenView.ControlTable("HeaderStateLabel").Text = MLString.Ml_string(634, "Status")

    ' The row count comes from InputLabels, and control names are 1-based, so row index 0 uses
    ' "Input1Status". With zero labels the arrays get length 0 and the loop does not run.
    Dim loopCount = _ioApp.InputLabels.Length

    Dim leds(loopCount - 1) As BaslerLEDAndLabel
    Dim labels(loopCount - 1) As BaslerLabel
    Dim stateLabels(loopCount - 1) As BaslerLabel

    For loopIdx = 0 To loopCount - 1
      leds(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Input{0}Status", loopIdx + 1)), BaslerLEDAndLabel)
      ' InputBits is read in parallel with InputLabels and needs at least as many entries.
      leds(loopIdx).Bit = _ioApp.InputBits(loopIdx)
      leds(loopIdx).UseDescription = False

      ' For row index 2 the format gives "Input #3".
      Dim labelStr = String.Format(MLString.Ml_string(635, "Input #{0}"), loopIdx + 1)
      Dim staticLabel As Label = CType(AutoGenView.ControlTable(String.Format("Input{0}StaticLabel", loopIdx + 1)), BaslerLabel)
      staticLabel.Text = labelStr
      staticLabel.TextAlign = ContentAlignment.BottomLeft

      labels(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Input{0}Label", loopIdx + 1)), BaslerLabel)
      labels(loopIdx).TextAlign = ContentAlignment.BottomLeft

      stateLabels(loopIdx) = CType(AutoGenView.ControlTable(String.Format("Input{0}StateLabel", loopIdx + 1)), BaslerLabel)
      stateLabels(loopIdx).TextAlign = ContentAlignment.BottomLeft
    Next
    ' The arrays are stored only after all rows are wired, and the ControlsUpdated handler reads
    ' them by index.
    _leds = leds
    _labels = labels
    _stateLabels = stateLabels
  End Sub

  Private Sub MeterInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
    ' Off the UI thread, the handler calls itself again through Invoke with the same argument and
    ' does nothing else.
    If DirectCast(View, Control).InvokeRequired Then
      DirectCast(View, Control).Invoke(New ControlsUpdateDelegate(AddressOf MeterInputsController_ControlsUpdated), initializedState)
    Else
      Dim labels() As String = _ioApp.InputLabels
      Dim offLabels() As String = _ioApp.InputOffLabels
      Dim onLabels() As String = _ioApp.InputOnLabels

      ' The loop runs to the current InputLabels length, so that length must not exceed the number
      ' of rows cached during setup.
      For labelIdx As Integer = 0 To labels.Length - 1
        CType(_labels(labelIdx), Label).Text = labels(labelIdx)
        ' Only the Off state picks the off text; any other LED state shows the on text.
        If Me._leds(labelIdx).LEDState = SettingBitBoolean.SettingBitBooleanState.Off Then
          CType(_stateLabels(labelIdx), Label).Text = offLabels(labelIdx)
        Else
          CType(_stateLabels(labelIdx), Label).Text = onLabels(labelIdx)
        End If
      Next
    End If
  End Sub


  ''' <summary>
  ''' Its signature matches the ControlsUpdated handler so that Invoke can call it back.
  ''' </summary>
  Private Delegate Sub ControlsUpdateDelegate(initializedState As Boolean)

End Class
