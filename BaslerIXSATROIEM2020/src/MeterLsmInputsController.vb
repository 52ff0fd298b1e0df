' Enables the load sharing input controls from the connected settings.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterLsmInputsController
    Inherits AppMeterController

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region "Methods Overridden"
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        Select Case ctl.Name
            Case "Input1"
                ' Input1 needs only load sharing to be enabled.
                ctl.Enabled = IEM2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected)
            Case "VoltageInput"
                ' At most one of VoltageInput and CurrentInput is enabled, the one that matches
                ' IEM2020.LsmInput; AndAlso skips reading LsmInput when load sharing is off.
                ctl.Enabled = IEM2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected) AndAlso IEM2020.LsmInput = IIEM2020.LsmInputType.Voltage
            Case "CurrentInput"
                ctl.Enabled = IEM2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected) AndAlso IEM2020.LsmInput = IIEM2020.LsmInputType.Current

            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

#End Region

End Class
