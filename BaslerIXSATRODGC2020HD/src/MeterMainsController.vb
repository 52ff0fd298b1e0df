Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
''' <summary> Component/View controller for the Mains screen </summary>
Public Class MeterMainsController
    Inherits AppMeterController

    Private MainsFailXferDisabled As Boolean = False


    ''' <summary>Disable the screen if mains failure power-up is disabled</summary>
    Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        If dataType = SettingsCollection.SettingCollectionTypeEnum.rt Then
            ' For rt the live device value is compared; any other type compares the file setting.
            Return CInt(App.GetRTSettingValueByKey("600870400")) = MainsFailPowerupEnum.Disabled
        Else
            Return CInt(App.GetSettingValueByKey("600870400")) = MainsFailPowerupEnum.Disabled
        End If
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        App.ServiceManager.IsValidComms() 'need valid comms to get current FNDESS value
        View.ShowFunctionDisabledMessage(AppMeterController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)
        ' FunctionDisabledCheck reads this key's live value, so it is metered at Critical
        ' priority.
        keys.Add("600870400", RegisteredMeteringController.MeteringPriority.Critical)
        MyBase.RegisterAdditionalKeys(keys)
    End Sub


    ''' <summary> Associate the condition LEDs with their corresponding bits </summary>
    Private Sub MeterMainsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Each source has a dead LED and a stable LED. Only the dead LEDs are turned red below.
        SetLEDBitNumber("ConditionGenDead", App.Dac.BinaryPoints.GetBPI("GENCONDITION_DEAD"))
        SetLEDBitNumber("ConditionGenStable", App.Dac.BinaryPoints.GetBPI("GENCONDITION_STABLE"))
        SetLEDBitNumber("ConditionBus1Dead", App.Dac.BinaryPoints.GetBPI("BUS1CONDITION_DEAD"))
        SetLEDBitNumber("ConditionBus1Stable", App.Dac.BinaryPoints.GetBPI("BUS1CONDITION_STABLE"))
        SetLEDBitNumber("ConditionBus2Dead", App.Dac.BinaryPoints.GetBPI("BUS2CONDITION_DEAD"))
        SetLEDBitNumber("ConditionBus2Stable", App.Dac.BinaryPoints.GetBPI("BUS2CONDITION_STABLE"))

        'color dead LEDs red
        SetActiveColorToRed("ConditionGenDead")
        SetActiveColorToRed("ConditionBus1Dead")
        SetActiveColorToRed("ConditionBus2Dead")
    End Sub


    ''' <summary> Set the titles for the generator, bus1, and bus2 group boxes in this screen </summary>
    Private Sub MeterMainsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim ConditionText = MLString.ml_string(11691, "Condition")
        ' Each title is the source name followed by the translated word; a name of "Bus A" gives
        ' "Bus A Condition".
        CType(AutoGenView.ControlTable("ConditionGen"), GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330000"), ConditionText)
        CType(AutoGenView.ControlTable("ConditionBus1"), GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330001"), ConditionText)
        CType(AutoGenView.ControlTable("ConditionBus2"), GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330002"), ConditionText)
    End Sub
End Class
