''' <summary>
''' Narrows which alarm controls on the meter screen can be enabled, based on the active
''' configuration. Initialize casts the application to the CEM and AEM interfaces before base
''' initialization. The enable-state override then matches each control by name against a
''' configuration check. A control that fails its check is disabled outright; one that passes, or
''' matches no case, gets the base class decision.
''' </summary>
Public Class MeterAlarmsController
    Inherits AppMeterController
    Dim _cem As Basler.IXSATRO.ScreenLibrary.ICEM
    Dim _aem As Basler.IXSATRO.ScreenLibrary.IAEM

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Both casts throw InvalidCastException unless app implements ICEM and IAEM.
        _cem = CType(app, ScreenLibrary.ICEM)
        _aem = CType(app, ScreenLibrary.IAEM)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' Starts true so controls not named in the Select Case fall through to the base handler.
        Dim onOff As Boolean = True
        ' The checks below read the active settings collection.
        Dim scc As Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active

        'Do checks based on config screen selections
        Select Case ctl.Name

            Case "EcuComFailPreAlm"
                'Do not show EcuComsFaillInput
                onOff = (IEM2020(scc) AndAlso IEM2020.EcuComsFailPreAlm)

            Case "ActvDtcPreAlm"
                onOff = (IEM2020(scc) AndAlso IEM2020.DtcSupport(scc))

            Case "EcuShtdnAlm", "EcuComFailAlm"
                onOff = IEM2020(scc)

            Case "EcuCoolLvlAlm", "LowCoolLvlPreAlm"
                onOff = (IEM2020(scc) AndAlso (IEM2020.LowCoolantLevelInput <> IIEM2020.InputModes.None))

            Case "FuelLeakDetectAlm", "FuelLeakDetectPreAlm"
                ' Fuel-leak and charger-fail alarms depend only on their input mode, unlike the
                ' ECU cases, which also require IEM2020(scc).
                onOff = (IEM2020.FuelLeakDetectInput <> IIEM2020.InputModes.None)

            Case "BattChargerFailAlm", "BattChargerFailPreAlm"
                onOff = (IEM2020.BatteryChargerFailInput <> IIEM2020.InputModes.None)

            Case "LsmComsFail", "LsmDuplicate"
                onOff = IEM2020.LoadSharingEnabled(scc)

            Case "CemDuplicate", "CemComsFail", "CEMHWMismatch"
                onOff = _cem.CemEnabled(scc)

            Case "AemDuplicate", "AemComsFail"
                onOff = _aem.AemEnabled(scc)

        End Select

        'Finally do checks based on actual meter alarm screen
        If onOff Then
            MyBase.SetCtlEnabledState_Handler(ctl)
        Else
            ctl.Enabled = False
        End If
    End Sub
End Class
