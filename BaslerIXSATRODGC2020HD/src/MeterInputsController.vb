''' <summary>
''' Shows one status LED, one alarm LED and one pre-alarm LED per contact input. Each LED is bound
''' to its bit from the common binary-point lists and labelled from the plugin's input labels.
''' Initialize stores the application as IDGC2020HD before calling the base Initialize, and
''' SetInputDescription reads the labels through that stored reference.
''' </summary>
Public Class MeterInputsController
    Inherits ScreenLibrary.BaseMeterInputsGenController

    Private _plugin As IDGC2020HD

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _plugin = CType(app, IDGC2020HD)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()
        ' Inputs are counted from zero but control names from one. For example, input 0 uses
        ' StatusInput1, AlarmInput1 and PreAlarmInput1, and gets entry 0 of each bit list. Each
        ' list needs at least NumInputs entries.
        For x As Integer = 0 To Me.IoGenApp.NumInputs - 1
            SetActiveColorToRed("AlarmInput" & x + 1)
            SetActiveColorToRed("PreAlarmInput" & x + 1)

            DirectCast(AutoGenView.ControlTable("StatusInput" & x + 1), CustomControls.BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.InputBits.ToArray()(x)
            DirectCast(AutoGenView.ControlTable("AlarmInput" & x + 1), CustomControls.BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.InputAlarmBits.ToArray()(x)
            DirectCast(AutoGenView.ControlTable("PreAlarmInput" & x + 1), CustomControls.BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.InputPreAlarmBits.ToArray()(x)
        Next
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
        ' Every input label key is registered at Screen priority, so the labels are metered along
        ' with this screen.
        Array.ForEach(AppCommonKeys.InputLabels, Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Screen))
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
        SetInputDescription("StatusInput" & inputNum + 1, inputNum)
        SetInputDescription("AlarmInput" & inputNum + 1, inputNum)
        SetInputDescription("PreAlarmInput" & inputNum + 1, inputNum)
    End Sub

    Protected Sub SetInputDescription(ByVal controlName As String, ByVal inputNum As Integer)
        ' The label comes from the Working settings collection, indexed with the same zero-based
        ' input number.
        DirectCast(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = _
            _plugin.InputLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Working)(inputNum)

    End Sub
End Class
