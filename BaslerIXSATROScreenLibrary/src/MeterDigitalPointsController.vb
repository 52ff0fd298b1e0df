Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Shows one page of 32 digital status points, and the view name suffix selects the page.
''' </summary>
Public Class MeterDigitalPointsController
  Inherits BaseMeterController

  Private _viewText As String

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    _viewText = viewText
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub MeterDigitalPointsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    'Set the text of the container control to the appropriate text passed to the initialize function.
    AutoGenView.ControlTable("LedContainer").Text = _viewText

    'We need to add the number of what the bit offset is.  Each Digital Points array consists of 32 boxes of 32
    Dim BitOffset = (CInt(View.ViewNameSuffix) - 1) * 32

    'Get the Combined Digitals list.
    Dim CombinedDigitals() As String = Me.App.GetScreenObject(DirectCast(View, Control).Name, "LedContainer", View.ViewNameSuffix).ComboDeviceData

    'If there are more controls than points, then we setup the id of the MainLibrary.Setting (The Bit) to -1.
    For loopIdx = 0 To 31
      ' For suffix "2", LED1 to LED32 map to CombinedDigitals(32) to (63). Slots past the end of
      ' the list are blanked and hidden.
      If BitOffset + loopIdx <= CombinedDigitals.Length - 1 Then
        SetBit(String.Format("LED{0}", loopIdx + 1), CType(CombinedDigitals(BitOffset + loopIdx), Int32))
      Else
        'If we have more controls on the screen than what we are actually using, we set the control to invisible.
        Dim ctl = AutoGenView.ControlTable(String.Format("LED{0}", loopIdx + 1))
        ' Bit -1 marks the LED as unused, so CheckState reports it as view-only.
        SetBit(String.Format("LED{0}", loopIdx + 1), -1)
        CType(ctl, BaslerLEDAndLabel).Description = ""
        ctl.Visible = False
      End If
    Next
  End Sub

  Protected Overrides Function GetOfflineControlState(ctl As System.Windows.Forms.Control) As ControlStateEnum
    Return CheckState(ctl, False)
  End Function

  Protected Overrides Function GetControlState(ctl As System.Windows.Forms.Control) As ControlStateEnum
    Return CheckState(ctl, True)
  End Function

  ''' <summary>
  ''' An LED with Bit -1 is always view-only, online or offline. All other controls follow the
  ''' connection state.
  ''' </summary>
  Protected Overridable Function CheckState(ctl As System.Windows.Forms.Control, online As Boolean) As ControlStateEnum
    If (TypeOf ctl Is BaslerLEDAndLabel) AndAlso (CType(ctl, BaslerLEDAndLabel).Bit = -1) Then
      Return ControlStateEnum.viewonly
    ElseIf online Then
      Return ControlStateEnum.Online
    Else
      Return ControlStateEnum.Offline
    End If

  End Function

End Class
