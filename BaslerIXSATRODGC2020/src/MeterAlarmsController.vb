' Decides, alarm by alarm, whether each control on the meter alarms screen may be enabled. The
' decision uses the Dgc2020 configuration, mostly its Adjusted settings, and whether the CEM or
' AEM modules are enabled. Initialize casts the application to ICEM and IAEM before the base
' initialization so that the handler can query them. Controls whose names are not listed keep
' isEnabled True and go to the base handler. A False result disables the control directly.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterAlarmsController
    Inherits AppMeterController

    Private _cem As ICEM
    Private _aem As IAEM

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' CType throws InvalidCastException if the application does not implement both ICEM and
        ' IAEM.
        _cem = CType(app, ICEM)
        _aem = CType(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        ' Defaults to True, so an unrecognised control name never disables anything here.
        Dim isEnabled As Boolean = True
        Dim nvCollectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Adjusted

        Select Case ctl.Name
            Case "47TripAlm", "51TripAlm"
                isEnabled = (Dgc2020.MeterGenProtection = IDGC2020.GenProtectionModes.E)
            Case "EcuComFailPreAlm"
                isEnabled = Dgc2020.EcuSupport(nvCollectionType) AndAlso Dgc2020.EcuComsFailPreAlm
            Case "ActvDtcPreAlm"
                isEnabled = Dgc2020.EcuSupport(nvCollectionType) AndAlso Dgc2020.DtcSupport(nvCollectionType)
            Case "EcuShtdnAlm", "EcuComFailAlm"
                isEnabled = Dgc2020.EcuSupport(nvCollectionType)
            Case "EcuCoolLvlAlm", "LowCoolLvlPreAlm"
                ' Coolant level alarms need both ECU support and an input assigned to low coolant
                ' level, meaning anything other than None.
                isEnabled = Dgc2020.EcuSupport(nvCollectionType) AndAlso (Not (Dgc2020.LowCoolantLevelInput = IDGC2020.InputModes.None))
            Case "MpuSndrFail"
                ' The sender failure alarm is meaningful only when speed comes from a source other
                ' than generator frequency.
                isEnabled = (Dgc2020.SpeedSignalSource(nvCollectionType) <> IDGC2020.SpeedSignalSourceModes.GenFreq)
            Case "GenSyncFailPreAlm", "GenBkrFailOpenPreAlm", "GenBkrFailClosePreAlm"
                isEnabled = Dgc2020.GenBreakerConfigured(nvCollectionType)
            Case "MnsSyncFailPreAlm", "MnsBkrFailOpenPreAlm", "MnsBkrFailClosePreAlm"
                isEnabled = Dgc2020.MainsBreakerConfigured(nvCollectionType)
            Case "FuelLeakDetectAlm", "FuelLeakDetectPreAlm"
                isEnabled = Not (Dgc2020.FuelLeakDetectInput = IDGC2020.InputModes.None)
            Case "BattChargerFailAlm", "BattChargerFailPreAlm"
                isEnabled = Not (Dgc2020.BatteryChargerFailInput = IDGC2020.InputModes.None)
            Case "LsmAvrOutLimit", "LsmGovOutLimit", "LsmInterGenCommsFail", "LsmComsFail", "LsmDuplicate"
                isEnabled = Dgc2020.LoadSharingEnabled(nvCollectionType)
            Case "IdMissingPreAlm"
                isEnabled = Dgc2020.LoadSharingEnabled(nvCollectionType) AndAlso Dgc2020.IdMissingEnabled(nvCollectionType)
            Case "IdRepeatPreAlm"
                isEnabled = Dgc2020.LoadSharingEnabled(nvCollectionType) AndAlso Dgc2020.IdRepeatEnabled(nvCollectionType)
            Case "CemDuplicate", "CemComsFail", "CEMHWMismatch"
                isEnabled = _cem.CemEnabled(nvCollectionType)
            Case "AemDuplicate", "AemComsFail"
                isEnabled = _aem.AemEnabled(nvCollectionType)
        End Select

        ' Only a True result lets the base handler apply its own rules, so both conditions must
        ' hold for the control to end up enabled.
        If isEnabled Then
            MyBase.SetCtlEnabledState_Handler(ctl)
        Else
            ctl.Enabled = False
        End If

    End Sub

End Class
