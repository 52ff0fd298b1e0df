' Shows the VRM RTD values meter view for Vrm1 and opens the VRM calibration dialog from its
' Calibrate button. Input descriptions are refreshed from the RAM labels on each controls update,
' and the view is disabled by the MeteringVoltageReg style. It registers the same extra keys as
' MeterVrmRTDInputsController when CCValue exceeds 5. Two fields track the open calibration
' dialog, so a second click focuses it rather than opening another.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class MeterVrmRtdValuesController
    Inherits BaseMeterController

    ''' <summary>
    ''' This flag is true only while CalibrateClicked is showing a dialog, and it is reset together
    ''' with _currentEditor in the Finally block.
    ''' </summary>
    Private _editorIsOpen As Boolean
    Private _currentEditor As BaseView

    Private _vrmApp As IVRMex
    Private _vrmModule As IVRMex.VrmModules = IVRMex.VrmModules.Unknown

    Protected Overrides Sub Initialize(app As IApplication,
                                       viewNameSuffix As String,
                                       viewText As String)
        _vrmApp = CType(app, IVRMex)
        _vrmModule = IVRMex.VrmModules.Vrm1
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterVrmRtdInputValuesController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Calibrate").Click, AddressOf CalibrateClicked
    End Sub

    Private Sub MeterVrmRtdInputValuesController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels("RTD", _vrmApp.Vrm1RTDInputLabels(_vrmModule, SettingsCollection.SettingCollectionTypeEnum.RAM))
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.MeteringVoltageReg, "", SettingsCollection.SettingCollectionTypeEnum.RAM)
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RAM).CCValue > 5 Then
            Array.ForEach(AppCommonKeys.Vrm1RTDLabels,
                          Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
            keys.Add("604740000", RegisteredMeteringController.MeteringPriority.Normal)
        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Sub CalibrateClicked(ByVal sender As Object,
                                 ByVal e As EventArgs)
        ' A fresh controller is created and initialized on every click, even when an editor is
        ' already open and only receives focus.
        Dim controller As New MeterVrmCalController

        Try
            controller.Initialize(App)

            If _editorIsOpen Then
                _currentEditor.Focus()
            Else
                _editorIsOpen = True
                _currentEditor = controller.View
                Try
                    controller.View.ShowDialog(View)
                Finally
                    _currentEditor = Nothing
                    _editorIsOpen = False
                    controller.View.Dispose()
                End Try
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SetProgrammableLabels(ByVal baseName As String, ByVal labels() As String)
        For i As Integer = 0 To labels.Length - 1
            ' Each label goes to both the RTDInput and the RTDRawInput meter value of the same
            ' number; for example, labels(1) sets RTDInput2 and RTDRawInput2.
            CType(AutoGenView.ControlTable(String.Format("{0}Input{1}", baseName, i + 1)), BaslerMeterValue).Description = labels(i)
            CType(AutoGenView.ControlTable(String.Format("{0}RawInput{1}", baseName, i + 1)), BaslerMeterValue).Description = labels(i)
        Next
    End Sub

End Class
