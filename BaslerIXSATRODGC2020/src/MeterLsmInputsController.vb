' Enables the load share module input readings according to the LSM input type, and only while
' load sharing is on in the edited settings.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterLsmInputsController
    Inherits AppMeterController

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        Select Case ctl.Name
            Case "Input1Volts"
                ' Input1Volts needs the Voltage type and Input1Current needs the Current type, so
                ' at most one of them is enabled at a time. Both are disabled when load sharing is
                ' off.
                ctl.Enabled = DGC2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Edited) And DGC2020.LsmInput = IDGC2020.LsmInputType.Voltage
            Case "Input1Current"
                ctl.Enabled = DGC2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Edited) And DGC2020.LsmInput = IDGC2020.LsmInputType.Current
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub
End Class
