' Keeps the element setup parameter selection valid and re-lays out the protection screen whenever
' that selection may have changed. After each controls update, CheckAnalogParameter looks for the
' stored setup value in the combo's raw device data and resets both the combo and the stored
' setting to 0 when it is missing. UpdateThresholds, which only calls ResizeAndLayoutScreen, then
' runs. It also runs from the rule on the setup control and after that control is saved while the
' view is active.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class ConfigProtectionController : Inherits AppController

    Private ReadOnly _thresholdControls() As String
    Private Const _setupParameterControl As String = "ElementSetupParameter"

    Public Sub New()
        _thresholdControls = New String() {"ElementThreshold1Threshold", "ElementThreshold2Threshold", "ElementThreshold3Threshold", "ElementThreshold4Threshold"}
    End Sub

    Private Sub ConfigProtectionController_AutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule(_setupParameterControl, AddressOf UpdateThresholds)
    End Sub

    Private Sub ConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckAnalogParameter()
        UpdateThresholds()
    End Sub

    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)

        ' Saves of any other control skip the layout pass. The sender must be a Control, or
        ' DirectCast throws InvalidCastException.
        If ViewActive AndAlso DirectCast(sender, Control).Name = _setupParameterControl Then
            UpdateThresholds()
        End If
    End Sub

    Private Sub CheckAnalogParameter()
        Dim setUpParamValue As String = GetSettingValueFromMemory(_setupParameterControl)
        ' The value is matched with a leading comma. For example, a stored value of 2 counts as
        ' present only if the raw data contains ",2".
        Dim valueExists As Boolean = App.GetScreenObject(View.Name, _setupParameterControl, View.ViewNameSuffix).RawComboDeviceData.Contains(String.Format(",{0}", setUpParamValue))

        If Not valueExists Then

            Dim ctl As Control = Nothing
            If View.ControlTable.TryGetValue(_setupParameterControl, ctl) Then
                ' Screen and stored setting are reset together so they agree. If the control is
                ' not in the table, nothing is reset.
                DirectCast(ctl, IComboBox).SelectedIndex = 0
                SetValue(_setupParameterControl, 0.ToString(), True, False)
            End If
        End If

    End Sub

    Private Sub UpdateThresholds()
        Call ResizeAndLayoutScreen()
    End Sub

End Class
