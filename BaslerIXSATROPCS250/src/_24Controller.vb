' Makes the inverse time pickup, both definite time pickups and the alarm threshold display in
' V/Hz primary units through the inherited PrimaryVoltageConversion. It also decides, control by
' control, when primary units apply.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class _24Controller
    Inherits ScreenLibrary._24Controller

    Private Const UNIT_VHZ As String = ProgramData.UNITS_V_HZ

    Protected Overrides Sub InitializePrimaryConversions()
        AddSpecialDisplayUnit(_view.uiITPickup, UNIT_VHZ, AddressOf PrimaryVoltageConversion)
        AddSpecialDisplayUnit(_view.uiDTPickup1, UNIT_VHZ, AddressOf PrimaryVoltageConversion)
        AddSpecialDisplayUnit(_view.uiDTPickup2, UNIT_VHZ, AddressOf PrimaryVoltageConversion)
        AddSpecialDisplayUnit(_view.uiAlarmThreshold, UNIT_VHZ, AddressOf PrimaryVoltageConversion)
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean
        'Get options
        Dim dispSetting As String = App.GetSettingValue("ThresholdDisplayMode")

        'Use primary units for AlarmThreshold value, inverse time pickup,
        'and pickup values 1 and 2 if the mode is VHZ.
        Dim modeIndex As Integer = GetSelectedIndex("uiMode")
        ' Requires ThresholdDisplayMode "1". The alarm threshold is then always primary, while the
        ' pickups are primary only when uiMode is past index 0. For example, mode 0 shows the
        ' alarm threshold in primary units and the three pickups in secondary units.
        If dispSetting = "1" AndAlso (modeIndex <> 0 OrElse _
                ctl.ControlName = "uiAlarmThreshold") Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            Return True
        End If

        ctl.UnitFormat = ProgramData.SecondaryUnitFormat
        Return False
    End Function

End Class
