''' <summary>
''' Controls only allow certain threshold setup parameters
''' </summary>
Public Class ConfigProtectionController
    Inherits AppController


#Region "Variables"
    Private ReadOnly _thresholdControls As String()
    Private Const _setupParameterControl As String = "ElementSetupParameter"
#End Region

#Region "Constructor"
    Sub New()
        MyBase.New()

        _thresholdControls = {"ElementThreshold1Threshold", "ElementThreshold2Threshold",
                              "ElementThreshold3Threshold", "ElementThreshold4Threshold"}
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' A change to the setup parameter re-lays out the screen.
    ''' </summary>
    Private Sub ConfigProtectionController_AutoGenControllsAdded() Handles Me.AutoGenControlsAdded
        AddRule(_setupParameterControl, AddressOf UpdateThresholds)
    End Sub

    Private Sub ConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' The stored parameter is corrected first, so that the layout which follows is based on a
        ' value the combo can show.
        CheckAnalogParameter()
        UpdateThresholds()
    End Sub

    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)

        ' On save, the screen is re-laid out only while this view is active and only when the
        ' saved control is the setup parameter.
        If Me.ViewActive Then
            If (CType(sender, Control).Name = _setupParameterControl) Then
                UpdateThresholds()
            End If
        End If

    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' If ElementSetupParameter is current value is NOT in the visible combo, default to first item
    ''' </summary>
    Private Sub CheckAnalogParameter()
        Dim setupParameter = GetSettingValueFromMemory(_setupParameterControl)
        ' RawComboDeviceData is a string. The stored value counts as visible when it appears in
        ' that string preceded by a comma; for example, a value of 4 is found by searching for
        ' ",4".
        Dim visibleProtections = App.GetScreenObject(Me.View.Name, _setupParameterControl, Me.View.ViewNameSuffix).RawComboDeviceData
        If Not visibleProtections.Contains($",{setupParameter}") Then
            'Set the value to the first item.
            Dim setupParamControl As Control = Nothing
            If (Me.View.ControlTable.TryGetValue(_setupParameterControl, setupParamControl)) Then
                ' Both the combo's selection and the stored setting are reset, the setting to "0".
                ' Nothing changes if the control is not in ControlTable.
                CType(setupParamControl, CustomControls.IComboBox).SelectedIndex = 0
                SetValue(_setupParameterControl, 0.ToString, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only re-lays out the screen; the threshold controls are not touched individually.
    ''' </summary>
    Private Sub UpdateThresholds()

        ResizeAndLayoutScreen()
    End Sub

#End Region

End Class
