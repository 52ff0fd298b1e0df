' Binds the Modbus virtual switch status LEDs to binary points and marks LEDs beyond the first 32
' as not used when CCValue is below 5. Binding reads RAM settings when connected and File settings
' when offline. The online and offline control-state overrides read RAM and File respectively,
' then share one name check.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class ModbusSwitchController
    Inherits AppMeterController

    Private Sub ModbusVirtualSwitchController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Dim collection As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RAM
        If Not App.IsConnected Then
            collection = SettingsCollection.SettingCollectionTypeEnum.File
        End If

        Dim cc As Integer = App.ActiveCCData(collection).CCValue

        ' At 3 or 4, only StatusLED001 to StatusLED032 are bound. At 5 or above, the next three
        ' banks bind LEDs 33 to 128, with switch numbers continuing across banks; for example,
        ' StatusLED040 binds to MODBUSVIRTUALSWITCHES2_SWITCH40. Below 3, nothing is bound.
        If cc >= 3 Then
            For i As Integer = 1 To 32
                SetLEDBitNumber(String.Format("StatusLED{0:D3}", i), App.Dac.BinaryPoints.GetBPI(String.Format("MODBUSVIRTUALSWITCHES_SWITCH{0}", i)))
            Next

            If cc >= 5 Then
                For i As Integer = 33 To 64
                    SetLEDBitNumber(String.Format("StatusLED{0:D3}", i), App.Dac.BinaryPoints.GetBPI(String.Format("MODBUSVIRTUALSWITCHES2_SWITCH{0}", i)))
                Next

                For i As Integer = 65 To 96
                    SetLEDBitNumber(String.Format("StatusLED{0:D3}", i), App.Dac.BinaryPoints.GetBPI(String.Format("MODBUSVIRTUALSWITCHES3_SWITCH{0}", i)))
                Next

                For i As Integer = 97 To 128
                    SetLEDBitNumber(String.Format("StatusLED{0:D3}", i), App.Dac.BinaryPoints.GetBPI(String.Format("MODBUSVIRTUALSWITCHES4_SWITCH{0}", i)))
                Next
            End If
        End If

    End Sub


    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As Basler.IXSATRO.MainLibrary.BaseMeterController.ControlStateEnum

        Dim cc As Integer = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.File).CCValue
        Dim ret = GetControlState(ctl, cc)
        If ret = ControlStateEnum.Default Then
            ret = MyBase.GetOfflineControlState(ctl)
        End If

        Return ret
    End Function

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As Basler.IXSATRO.MainLibrary.BaseMeterController.ControlStateEnum

        Dim cc As Integer = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RAM).CCValue
        Dim ret = GetControlState(ctl, cc)
        If ret = ControlStateEnum.Default Then
            ret = MyBase.GetControlState(ctl)
        End If

        Return ret
    End Function

    Private Overloads Function GetControlState(ByVal ctl As System.Windows.Forms.Control, ByVal cc As Integer) As Basler.IXSATRO.MainLibrary.BaseMeterController.ControlStateEnum

        ' The text after StatusLED must convert to an integer, or CType throws. With cc 4,
        ' StatusLED033 is NotUsed, while StatusLED032 returns Default and is left to the base.
        If cc < 5 AndAlso ctl.Name.StartsWith("StatusLED") AndAlso CType(ctl.Name.Substring("StatusLED".Length), Integer) > 32 Then
            Return ControlStateEnum.NotUsed
        End If

        Return ControlStateEnum.Default

    End Function

End Class
