Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterAnalogNumInputsController
    Inherits BaseMeterController

    Private _editorIsOpen As Boolean
    Private _currentEditor As BaseView
    Private _aem As IAEM

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _aem = DirectCast(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterAnalogNumInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Calibrate").Click, AddressOf CalibrateClicked
    End Sub

    Private Sub SetProgrammableLabels(ByVal baseName As String, ByVal labels As String())
        Dim progrCntr As Integer
        For progrCntr = 0 To labels.Length - 1
            ' Control names are built from the base name and a 1-based index. For example, "RTD"
            ' with labels(0) sets "RTDInput1" and "RTDRawInput1", so both controls must exist in
            ' ControlTable for each label.
            CType(AutoGenView.ControlTable(String.Format("{0}Input{1}", baseName, progrCntr + 1)), CustomControls.BaslerMeterValue).Description = labels(progrCntr)
            CType(AutoGenView.ControlTable(String.Format("{0}RawInput{1}", baseName, progrCntr + 1)), CustomControls.BaslerMeterValue).Description = labels(progrCntr)
        Next
    End Sub


    Private Sub CalibrateClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim controller As New MeterAnalogInputsCalController
        controller.Initialize(App)
        ' ShowDialog blocks, so the open flag and the editor reference are cleared only after the
        ' dialog closes. A second click while it is open just refocuses it.
        If Me._editorIsOpen Then
            _currentEditor.Focus()
        Else
            Me._editorIsOpen = True
            _currentEditor = controller.View
            controller.View.ShowDialog(View)
            Me._currentEditor = Nothing
            Me._editorIsOpen = False
            controller.View.Dispose()
        End If
    End Sub

    Private Sub MeterAnalogNumInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        SetProgrammableLabels("Analog", _aem.RemoteAnalogInputLabels)
        SetProgrammableLabels("RTD", _aem.RemoteRTDInputLabels)
        SetProgrammableLabels("Thermo", _aem.RemoteThermoInputLabels)

    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        If Me._aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.RemoteCollectionType) Then
            MyBase.SetCtlEnabledState_Handler(ctl)
        Else
            ' The base handler is skipped here, so no control can become enabled while the remote
            ' collection is off.
            ctl.Enabled = False
        End If
    End Sub

End Class
