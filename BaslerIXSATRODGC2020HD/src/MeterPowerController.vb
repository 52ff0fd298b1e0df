' Adjusts the power meter view for a generator and two buses. GetControlState hides per-phase
' power controls according to the online connection settings. Key and binary point registration
' add three metering keys and three power-factor lagging points to what the base class registers.
' On every ControlsUpdated event the view retitles its three voltage frames and copies the three
' lagging bits out of the real-time bitmap into real-time settings. GetControlState itself only
' ever returns Hidden, and every other decision falls through to the base class.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterPowerController
    Inherits AppMeterController

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Phase C controls are kept only when the source is wired as _1PhaseAC, and phase B controls
    ''' are hidden in exactly that mode, so each source shows one of the two sets. For example, with
    ''' the generator in _1PhaseAC, GenkwC goes on to the base state while GenkwB is Hidden. Names
    ''' that match no case, and matched names whose condition is false, fall through to the base
    ''' result.
    ''' </summary>
    Protected Overrides Function GetControlState(ctl As Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        Select Case ctl.Name

            '  GENERATOR POWER
            Case "GenkVAC",
                "GenkwC",
                "GenkvarC",
                "GenpfC"
                If Plugin.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Online) <> IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If
            Case "GenkVAB",
                "GenkwB",
                "GenkvarB",
                "GenpfB"
                If Plugin.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Online) = IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If

                '  BUS 1 POWER
            Case "Bus1kVAC",
                "Bus1kwC",
                "Bus1kvarC",
                "Bus1pfC"
                ' The bus checks compare each bus voltage connection against the generator
                ' connection mode enum, so a bus counts as single phase when it reports the same
                ' _1PhaseAC value.
                If Plugin.BusVoltageConnection(IDGC2020HD.SourceConfiguration.Bus1, SettingsCollection.SettingCollectionTypeEnum.Online) <> IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If
            Case "Bus1kVAB",
                "Bus1kwB",
                "Bus1kvarB",
                "Bus1pfB"
                If Plugin.BusVoltageConnection(IDGC2020HD.SourceConfiguration.Bus1, SettingsCollection.SettingCollectionTypeEnum.Online) = IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If


                '  BUS 2 POWER
            Case "Bus2kVAC",
                "Bus2kwC",
                "Bus2kvarC",
                "Bus2pfC"
                If Plugin.BusVoltageConnection(IDGC2020HD.SourceConfiguration.Bus2, SettingsCollection.SettingCollectionTypeEnum.Online) <> IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If
            Case "Bus2kVAB",
                "Bus2kwB",
                "Bus2kvarB",
                "Bus2pfB"
                If Plugin.BusVoltageConnection(IDGC2020HD.SourceConfiguration.Bus2, SettingsCollection.SettingCollectionTypeEnum.Online) = IDGC2020HD.GeneratorConnectionModes._1PhaseAC Then
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If

                '  BUS 2 VOLTAGE
            Case "Bus2"
                ' A control named Bus2 is also cast to a GroupBox and retitled in
                ' SetGroupBoxTitles, so this case decides whether that whole frame is shown.
                If Plugin.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.Online) = IDGC2020HD.BusInputs.Basic Then
                    'for basic style, we use Vln  (VoltageDifferentialBasic)
                    Return BaseMeterController.ControlStateEnum.Hidden
                End If

        End Select

        Return MyBase.GetControlState(ctl)

    End Function

    ''' <summary>
    ''' Adds three keys at Normal priority to the set collected for this view, then lets the base
    ''' class add its own.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        keys.Add("408103066", RegisteredMeteringController.MeteringPriority.Normal)
        keys.Add("408103070", RegisteredMeteringController.MeteringPriority.Normal)
        keys.Add("408103074", RegisteredMeteringController.MeteringPriority.Normal)

        MyBase.RegisterAdditionalKeys(keys)

    End Sub

    ''' <summary>
    ''' Registers the three power-factor lagging points by index; UpdateLeadLag reads the bits at
    ''' these same indices from the AllBitsBitmap value.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))

        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING"))
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER2_PF_LAGGING"))
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER3_PF_LAGGING"))

        MyBase.RegisterAdditionalBinaryPoints(binaryPoints)

    End Sub


    ''' <summary>
    ''' Each frame, Gen, Bus1 and Bus2, is titled from its own setting key, read from the device or
    ''' from the file.
    ''' </summary>
    Private Sub SetGroupBoxTitles()

        'use the file voltage input settings value for the group box title of the all three voltage input frames
        Dim inputTitleVolt As String = GetDeviceOrFileSettingValueByKey("600330000")
        CType(AutoGenView.ControlTable("Gen"), System.Windows.Forms.GroupBox).Text = inputTitleVolt

        inputTitleVolt = GetDeviceOrFileSettingValueByKey("600330001")
        CType(AutoGenView.ControlTable("Bus1"), System.Windows.Forms.GroupBox).Text = inputTitleVolt

        inputTitleVolt = GetDeviceOrFileSettingValueByKey("600330002")
        CType(AutoGenView.ControlTable("Bus2"), System.Windows.Forms.GroupBox).Text = inputTitleVolt

    End Sub


    ''' <summary>
    ''' Decodes the hex AllBitsBitmap real-time value into bytes. It reads the bit at each lagging
    ''' point's index with GetBpiValue and stores the result as text under a real-time setting of
    ''' the same name.
    ''' </summary>
    Private Sub UpdateLeadLag()

        Dim allBitsLogic As String = App.GetRTSettingValue("AllBitsBitmap")

        Dim allBitsLogicBytes As Byte()
        allBitsLogicBytes = Utilities.BinaryUtils.HexToByteArray(allBitsLogic, 0)

        App.SaveRTSetting("POWERMETER1_PF_LAGGING", CStr(GetBpiValue(allBitsLogicBytes, App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING"))))
        App.SaveRTSetting("POWERMETER2_PF_LAGGING", CStr(GetBpiValue(allBitsLogicBytes, App.Dac.BinaryPoints.GetBPI("POWERMETER2_PF_LAGGING"))))
        App.SaveRTSetting("POWERMETER3_PF_LAGGING", CStr(GetBpiValue(allBitsLogicBytes, App.Dac.BinaryPoints.GetBPI("POWERMETER3_PF_LAGGING"))))

    End Sub

    ''' <summary>
    ''' Runs after every control refresh whatever initializedState is; titles are set first, then
    ''' the lagging flags are saved.
    ''' </summary>
    Private Sub MeterPowerController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        SetGroupBoxTitles()
        UpdateLeadLag()

    End Sub

End Class
