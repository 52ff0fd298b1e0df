''' <summary>
''' Binds the numbered output LEDs to the common output bits, and binds three fixed relay LEDs
''' (prestart, run and start) to named contact-output binary points. Initialize stores the
''' application as IDGC2020HD before the base Initialize runs. SetOutputDescriptions uses that
''' stored reference to label each numbered output, and the output label keys are registered at
''' Screen priority.
''' </summary>
Public Class MeterOutputsController
    Inherits ScreenLibrary.BaseMeterOutputsGenController

    Private _plugin As IDGC2020HD

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _plugin = CType(app, IDGC2020HD)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub MeterOutputsController_autoGenControlsAdded()
        For x As Integer = 0 To Me.IoGenApp.NumOutputs - 1
            ' Output x, counted from zero, binds StatusOutput(x+1) to entry x of OutputBits, so
            ' OutputBits needs at least NumOutputs entries.
            DirectCast(AutoGenView.ControlTable("StatusOutput" & (x + 1).ToString), CustomControls.BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.OutputBits.ToArray()(x)
        Next
        DirectCast(AutoGenView.ControlTable("StatusPrestart"), CustomControls.BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_PREHEAT_PRELUBE_RELAY")
        DirectCast(AutoGenView.ControlTable("StatusRun"), CustomControls.BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_FUEL_SOLENOID_RELAY")
        DirectCast(AutoGenView.ControlTable("StatusStart"), CustomControls.BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_MASTER_START_RELAY")
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
        Array.ForEach(AppCommonKeys.OutputLabels, Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Screen))
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
        ' Only the numbered outputs get labels, taken from the Working collection with a
        ' zero-based index. The three relay LEDs keep their own descriptions.
        DirectCast(AutoGenView.ControlTable("StatusOutput" & (outputNum + 1).ToString), CustomControls.BaslerLEDAndLabel).Description = _
                     _plugin.OutputLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Working)(outputNum)
    End Sub
End Class
