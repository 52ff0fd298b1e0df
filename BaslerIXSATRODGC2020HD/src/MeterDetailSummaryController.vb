Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterDetailSummaryController
    Inherits AppMeterController

    Sub New()
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        'Function calls through to the base meter controller to see what state the control should be in.
        '  If a different sensing style is selected, there are some combinations that are invalid
        '  The custom checks must go here.

        'For the PF lagging checkboxes, the source is always the same as the phase
        'for instance, PFLagPhaseAGen uses PhaseA Voltage and Current
        Dim s As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown
        ' Holds the control name with its source suffix removed, so the Select Case below can
        ' match on the bare quantity whatever the source.
        Dim name As String = String.Empty

        ' Example: "VABGen" gives LastIndexOf("Gen") = 3, and Remove(3) leaves "VAB" with s =
        ' Generator.
        If ctl.Name.EndsWith("Gen") Then
            s = IDGC2020HD.SourceConfiguration.Generator
            name = ctl.Name.Remove(ctl.Name.LastIndexOf("Gen"))
        ElseIf ctl.Name.EndsWith("Bus1") Then
            s = IDGC2020HD.SourceConfiguration.Bus1
            name = ctl.Name.Remove(ctl.Name.LastIndexOf("Bus1"))
        ElseIf ctl.Name.EndsWith("Bus2") Then
            ' Bus 2 controls are refused outright when the runtime bus input style is Basic,
            ' before any other check runs.
            If Plugin.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings) = IDGC2020HD.BusInputs.Basic Then
                Return BaseMeterController.ControlStateEnum.Unavailable
            End If
            s = IDGC2020HD.SourceConfiguration.Bus2
            name = ctl.Name.Remove(ctl.Name.LastIndexOf("Bus2"))
        Else
            ' A control with no recognised suffix keeps s = Unknown and uses its full name as the
            ' quantity.
            name = ctl.Name
        End If

        Dim collection As SettingsCollection.SettingCollectionTypeEnum

        ' The Engine test uses the full control name, so it also applies to engine controls that
        ' carry a source suffix.
        If ctl.Name.StartsWith("Engine") Then
            collection = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings
            ' Offline, the tie-breaker and ECU checks read the file settings instead of the
            ' runtime settings.
            If Not App.IsConnected Then
                collection = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileSettings
            End If
            ' A configured tie-breaker puts every Engine control in the Custom3 state, and this
            ' takes precedence over the ECU check below.
            If Plugin.TieBreakerConfigured(collection) Then
                Return BaseMeterController.ControlStateEnum.Custom3
            End If

            ' These three level readings need ECU support; the other engine quantities skip this
            ' test.
            If name = "EngineEcuCoolantLevel" OrElse name = "EngineDefTank1Level" OrElse name = "EngineDefTank2Level" Then
                If Not Plugin.EcuSupport(collection) Then
                    Return BaseMeterController.ControlStateEnum.Unavailable
                End If
            End If
        End If

        Select Case name
            Case "VA", "VB", "VC", "VAB", "VBC", "VCA"
                ' Line-to-neutral and line-to-line voltages are checked against the voltage
                ' connection of the source; see IsVoltagePhaseEnabled.
                If Not IsVoltagePhaseEnabled(s, name) Then
                    Return BaseMeterController.ControlStateEnum.Unavailable
                End If
            Case "IA"
                Dim GenSetting As IDGC2020HD.GenCTConnectionModes
                ' For the generator, phase A current is refused when the generator CT mode is B, C
                ' or BC; any other mode exits to the base state.
                If s = IDGC2020HD.SourceConfiguration.Generator Then
                    GenSetting = Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    Select Case GenSetting
                        Case IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.BC
                            Return BaseMeterController.ControlStateEnum.Unavailable
                    End Select
                    Exit Select
                End If
                ' For a bus source, the flag becomes True only when some auxiliary CT is assigned
                ' to phase A of that bus. A match exits to the base state; no match makes the
                ' control Unavailable.
                Dim currentDisabled As Boolean = False
                ' Every AuxCT enum value is checked against its runtime connection setting,
                ' stopping at the first match.
                For Each CTIndex As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim AuxSetting As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(CTIndex, SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    ' With s = Unknown neither case matches, so an unsuffixed "IA" control always
                    ' ends up Unavailable.
                    Select Case s
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseA Then
                                currentDisabled = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseA Then
                                currentDisabled = True
                                Exit For
                            End If
                    End Select
                Next
                If currentDisabled Then Exit Select
                Return BaseMeterController.ControlStateEnum.Unavailable
            ' Same logic as IA, but for phase B: generator modes A, C and CA exclude it, and bus
            ' sources need an aux CT on their phase B.
            Case "IB"
                If s = IDGC2020HD.SourceConfiguration.Generator Then
                    Dim GenSetting As IDGC2020HD.GenCTConnectionModes = Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    Select Case GenSetting
                        Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.CA
                            Return BaseMeterController.ControlStateEnum.Unavailable
                        Case Else
                            Exit Select
                    End Select
                    Exit Select
                End If
                Dim currentDisabled As Boolean = False
                For Each CTIndex As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim AuxSetting As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(CTIndex, SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    Select Case s
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseB Then
                                currentDisabled = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseB Then
                                currentDisabled = True
                                Exit For
                            End If
                    End Select
                Next
                If currentDisabled Then Exit Select
                Return BaseMeterController.ControlStateEnum.Unavailable
            ' Same logic as IA, but for phase C: generator modes A, B and AB exclude it, and bus
            ' sources need an aux CT on their phase C.
            Case "IC"
                If s = IDGC2020HD.SourceConfiguration.Generator Then
                    Dim GenSetting As IDGC2020HD.GenCTConnectionModes = Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    Select Case GenSetting
                        Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.AB
                            Return BaseMeterController.ControlStateEnum.Unavailable
                        Case Else
                            Exit Select
                    End Select
                    Exit Select
                End If
                Dim currentDisabled As Boolean = False
                For Each CTIndex As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim AuxSetting As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(CTIndex, SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                    Select Case s
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseC Then
                                currentDisabled = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If AuxSetting = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseC Then
                                currentDisabled = True
                                Exit For
                            End If
                    End Select
                Next
                If currentDisabled Then Exit Select
                Return BaseMeterController.ControlStateEnum.Unavailable
            ' Sequence and average currents are left to the base state for the generator. A bus
            ' source needs at least one aux CT on any phase of that same bus.
            Case "I1", "I2", "3I0", "IAvg"
                If s <> IDGC2020HD.SourceConfiguration.Generator Then
                    Dim currentDisabled As Boolean = False
                    For Each CTIndex As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                        Dim AuxSetting As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(CTIndex, SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
                        Select Case AuxSetting
                            ' An aux CT on a bus 1 phase counts only when the selected source is
                            ' bus 1.
                            Case IDGC2020HD.AuxCTConnectionModes.Bus1PhaseA, _
                                IDGC2020HD.AuxCTConnectionModes.Bus1PhaseB, _
                                IDGC2020HD.AuxCTConnectionModes.Bus1PhaseC
                                If s = IDGC2020HD.SourceConfiguration.Bus1 Then
                                    'Bus 1 aux phase CTs are only available when bus 1 is the selection
                                    currentDisabled = True
                                    Exit For
                                End If
                            ' An aux CT on a bus 2 phase counts only when the selected source is
                            ' bus 2.
                            Case IDGC2020HD.AuxCTConnectionModes.Bus2PhaseA, IDGC2020HD.AuxCTConnectionModes.Bus2PhaseB, IDGC2020HD.AuxCTConnectionModes.Bus2PhaseC
                                If s = IDGC2020HD.SourceConfiguration.Bus2 Then
                                    'Bus 2 aux phase CTs are only available when bus 2 is the selection
                                    currentDisabled = True
                                    Exit For
                                End If
                        End Select
                    Next
                    ' When no aux CT matched, including the case s = Unknown, the quantity has no
                    ' current source and is made Unavailable.
                    If Not currentDisabled Then Return BaseMeterController.ControlStateEnum.Unavailable
                End If
            Case Else
                ' Names with no custom rule go straight to the base controller's decision.
                Return MyBase.GetControlState(ctl)
        End Select

        ' Controls that pass the custom checks still get their final state from the base
        ' controller, so these checks can only narrow availability.
        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary>
    ''' Adds the extra metering keys this view needs, all at High priority, and then lets the base
    ''' controller add its own keys.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        keys.Add("600940000", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("408103066", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("408103070", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("408103074", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("1901000", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("600940039", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("502000000", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("500000005", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("500000006", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("500000007", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("500000008", RegisteredMeteringController.MeteringPriority.High)

        ' The base call comes after the additions, so the base sees the keys added here.
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary>
    ''' The three PF lagging points added here are the same ones UpdateLeadLag later extracts from
    ''' the AllBitsBitmap value.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As IList(Of Integer))
        'These fields are displayed on the screen but not read in the initial RS request.
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING"))
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER2_PF_LAGGING"))
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER3_PF_LAGGING"))

        ' The base call runs after the three points have been added to the shared list.
        MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
    End Sub

    ''' <summary>
    ''' Sets auto-size on the three source labels so their later text is not clipped.
    ''' </summary>
    Private Sub MeterSummaryController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'When a template is selected, the labels need to be set to auto size to show everything
        CType(AutoGenView.ControlTable("GenLbl"), Label).AutoSize = True
        ' CType is used here, so these lookups are expected to find a Label for each name.
        CType(AutoGenView.ControlTable("Bus1Lbl"), Label).AutoSize = True
        CType(AutoGenView.ControlTable("Bus2Lbl"), Label).AutoSize = True
    End Sub

    ''' <summary>
    ''' Runs after each control update: labels first (which may trigger a relayout), then the
    ''' lagging flags, then the speed source text.
    ''' </summary>
    Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateBusLabels()
        UpdateLeadLag()
        ' DirectCast of a missing table entry yields Nothing, which the following check skips.
        Dim MeterSpeedSource = DirectCast(View.ControlTable("EngineEngSpeedSource"), BaslerMeterValue)
        If (MeterSpeedSource IsNot Nothing) Then
            ' The raw value is trimmed before it is mapped to display text, so padding in the
            ' meter value does not affect the lookup.
            MeterSpeedSource.Value = Plugin.GetSpeedSourceText(MeterSpeedSource.Value.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the auto-size setup for view changes, because ControlsUpdated only relayouts when a
    ''' label's text actually changes.
    ''' </summary>
    Private Sub MeterSummaryController_ViewUpdated() Handles MyBase.ViewUpdated
        'This code will activate when the view is selected via a login change.
        'When a template is selected, the labels need to be set to auto size to show everything
        'The ControlsUpdated will get called after this routine and set the text.
        'If the text is already set here, the ControlsUpdated routine will not call resize layout.
        'This has led to cases where the voltage labels didn't autosize.

        'Don't want to set the auto size setting to every control because the AutoGen 
        '  customization has issues if a user selects a template AFTER modifying the layout.
        'If a template is selected before modifying the layout, everything will work fine.

        CType(AutoGenView.ControlTable("GenLbl"), Label).AutoSize = True
        CType(AutoGenView.ControlTable("Bus1Lbl"), Label).AutoSize = True
        CType(AutoGenView.ControlTable("Bus2Lbl"), Label).AutoSize = True

    End Sub

    ''' <summary>
    ''' This function returns whether the passed in phase of voltage is enabled
    ''' </summary>
    Private Function IsVoltagePhaseEnabled(ByVal bus As IDGC2020HD.SourceConfiguration, ByVal ctlName As String) As Boolean
        ' Defaults to enabled, so any connection mode not listed below leaves every voltage phase
        ' available.
        Dim returnValue As Boolean = True
        ' The connection is always read from the runtime settings for the given source, whether or
        ' not the device is connected.
        Dim busConnection As IDGC2020HD.GeneratorConnectionModes = Plugin.BusVoltageConnection(bus, SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
        Select Case busConnection
            ' Example: with a 1-phase AB connection, VAB, VA and VB stay enabled while VBC, VCA
            ' and VC are disabled.
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAB
                Select Case ctlName
                    Case "VBC", "VCA", "VC"
                        returnValue = False
                    Case Else
                        Exit Select
                End Select
            ' With a 1-phase AC connection, VCA, VA and VC stay enabled while VAB, VBC and VB are
            ' disabled.
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAC
                Select Case ctlName
                    Case "VAB", "VBC", "VB"
                        returnValue = False
                    Case Else
                        Exit Select
                End Select
            ' With a delta connection the line-to-line voltages always stay enabled. The phase
            ' voltages are enabled only when a grounded delta input is configured.
            Case IDGC2020HD.GeneratorConnectionModes.Delta
                Select Case ctlName
                    Case "VA", "VB", "VC"
                        If Plugin.GroundedDeltaInput = IDGC2020HD.InputModes.None Then
                            '3-phase delta should not have phase voltages
                            returnValue = False
                        End If
                    Case Else
                        Exit Select
                End Select
            Case Else
                Exit Select
        End Select
        Return returnValue
    End Function

    ''' <summary>
    ''' This routine updates the generator, bus1 and bus2 labels according to
    ''' the data in the meter.
    ''' </summary>
    Private Sub UpdateBusLabels()
        'Update the bus labels
        Dim genLabel As String = GetDeviceOrFileSettingValueByKey("600330000")
        ' All three label texts come from device settings when available, otherwise from file
        ' settings, according to the helper's name.
        Dim bus1Label As String = GetDeviceOrFileSettingValueByKey("600330001")
        Dim bus2Label As String = GetDeviceOrFileSettingValueByKey("600330002")
        Dim needToResize As Boolean = False

        ' The comparison must run before the assignments below; afterwards the texts would always
        ' match and no relayout would happen.
        If Not (AutoGenView.ControlTable("GenLbl").Text.Equals(genLabel) AndAlso _
            AutoGenView.ControlTable("Bus1Lbl").Text.Equals(bus1Label) AndAlso _
            AutoGenView.ControlTable("Bus2Lbl").Text.Equals(bus2Label)) Then
            needToResize = True
        End If

        AutoGenView.ControlTable("GenLbl").Text = genLabel
        AutoGenView.ControlTable("Bus1Lbl").Text = bus1Label
        AutoGenView.ControlTable("Bus2Lbl").Text = bus2Label

        ' A relayout is done only when some label text changed, so that auto-sized labels are not
        ' re-laid out on every update.
        If needToResize Then
            ResizeAndLayoutScreen()
        End If
    End Sub

    ''' <summary>
    ''' This function updates lagging values
    ''' </summary>
    Private Sub UpdateLeadLag()
        ' The device's full bit bitmap is held as a hex string in the runtime settings and is
        ' turned into bytes here.
        Dim hex As String = App.GetRTSettingValue("AllBitsBitmap")
        Dim index As Integer = 0
        Dim bytes As Byte() = Utilities.BinaryUtils.HexToByteArray(hex, index)
        ' Each lagging bit is looked up by its binary point index and stored back as a runtime
        ' setting of the same name, so the view can bind to it.
        App.SaveRTSetting("POWERMETER1_PF_LAGGING", GetBpiValue(bytes, App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING")))
        App.SaveRTSetting("POWERMETER2_PF_LAGGING", GetBpiValue(bytes, App.Dac.BinaryPoints.GetBPI("POWERMETER2_PF_LAGGING")))
        App.SaveRTSetting("POWERMETER3_PF_LAGGING", GetBpiValue(bytes, App.Dac.BinaryPoints.GetBPI("POWERMETER3_PF_LAGGING")))
    End Sub

End Class
