''' <summary>
''' Disables the engine screen under the tie-breaker style and works out a state for each control. A
''' control is set Disabled when a tie-breaker is configured, grey when there is no ECU support, or
''' else left to the base rule. The exceptions are EngineBatteryVolts and Engine, which always go to
''' the base rule. The controller also registers the speed-source key, and after each update it
''' replaces the raw speed-source value with display text.
''' </summary>
Public Class MeterEngineController
    Inherits AppMeterController

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker, , dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Protected Overrides Function GetControlState(ctl As System.Windows.Forms.Control) As MainLibrary.BaseMeterController.ControlStateEnum
        ' The Working settings are used while connected, and the Offline settings otherwise. Both
        ' plugin checks use this choice.
        Dim dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Working
        If Not App.IsConnected Then dataType = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Offline
        Select Case ctl.Name
            Case "EngineEcuCoolantLevel", "EngineDefTank1Level", "EngineDefTank2Level" 'these readings need the tiebreaker, but not an ecu config
                ' The tie-breaker test comes first. With a tie-breaker configured the result is
                ' Disabled even when ECU support is present.
                If Plugin.TieBreakerConfigured(dataType) Then
                    Return MainLibrary.BaseMeterController.ControlStateEnum.Disabled
                ElseIf Not Plugin.EcuSupport(dataType) Then
                    Return MainLibrary.BaseMeterController.ControlStateEnum.DisabledEnabledButGrey
                Else
                    Return MyBase.GetControlState(ctl)
                End If
            Case "EngineBatteryVolts", "Engine" 'this reading doesn't need tiebreaker or ecu config
                Return MyBase.GetControlState(ctl)
            Case Else 'everything else needs a tie breaker and an ecu config
                If Plugin.TieBreakerConfigured(dataType) Then
                    Return MainLibrary.BaseMeterController.ControlStateEnum.Disabled
                ElseIf Not Plugin.EcuSupport(dataType) Then
                    Return MainLibrary.BaseMeterController.ControlStateEnum.DisabledEnabledButGrey
                Else
                    Return MyBase.GetControlState(ctl)
                End If
        End Select
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
        ' This key is registered at Controller priority, unlike the Screen priority used for label
        ' keys on the I/O screens.
        keys.Add("600940000", MainLibrary.RegisteredMeteringController.MeteringPriority.Controller) 'Dred Panel Engine Speed Source
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Sub MeterEngineController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim engSpdSource As CustomControls.BaslerMeterValue = View.ControlTable("EngineEngSpeedSource")
        ' The control lookup can return Nothing on views without this control, and this check
        ' skips them.
        If engSpdSource IsNot Nothing Then
            ' The trimmed raw value is passed to Plugin.GetSpeedSourceText. The returned text
            ' overwrites the displayed value on every update.
            engSpdSource.Value = Plugin.GetSpeedSourceText(engSpdSource.Value.Trim)
        End If
    End Sub
End Class
