' Drives a meter screen for one of two buses, chosen once from the view name suffix and kept in
' _bus. Every other override reads _bus, so Initialize has to run first. FunctionDisabledCheck and
' DisplayFunctionDisabledMessage block the screen for Bus2 when its input style is Basic.
' GetControlState disables voltage readouts that the active bus voltage connection does not
' provide, and current readouts whose phase has no auxiliary CT assigned to this bus.
' RegisterAdditionalKeys and the ControlsUpdated handler use _bus to pick the bus-specific
' metering key and name setting.
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterBusController
    Inherits AppMeterController

    ''' <summary>
    ''' Suffix passed to Initialize; its value alone decides _bus.
    ''' </summary>
    Private _viewNameSuffix As String
    ''' <summary>
    ''' Stays Unknown until Initialize runs. While Unknown, the current checks in GetControlState
    ''' disable their controls, and the bus-specific key and name label are skipped.
    ''' </summary>
    Private _bus As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown

#Region " Methods "

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Base Class Overridable Methods "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _viewNameSuffix = viewNameSuffix
        ' Any suffix other than "Bus1", including an empty one, selects Bus2.
        If _viewNameSuffix = "Bus1" Then
            _bus = IDGC2020HD.SourceConfiguration.Bus1
        Else
            _bus = IDGC2020HD.SourceConfiguration.Bus2
        End If
        ' The bus is set before the base initialization, so any of this class's overrides reached
        ' from there see Bus1 or Bus2 rather than Unknown.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Bus1 is never disabled. Any other bus value, Unknown included, is disabled only when the bus
    ''' input style for the given settings collection is Basic.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        If _bus = IDGC2020HD.SourceConfiguration.Bus1 Then
            Return False
        Else
            Return Plugin.BusInputStyle(dataType) = IDGC2020HD.BusInputs.Basic
        End If
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage, String.Empty, True)
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        ' Voltage pass: reads the active bus voltage connection. _1PhaseAB disables the BC, CA and
        ' C readouts, leaving AB, A and B. _1PhaseAC disables AB, BC and B. Any mode not listed
        ' disables nothing here.
        Dim scct As IDGC2020HD.GeneratorConnectionModes = Plugin.BusVoltageConnection(_bus, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)

        Select Case scct
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAB
                Select Case ctl.Name
                    Case "VBCAngle", "VBCMagnitude", "VCAAngle", "VCAMagnitude", "VCAngle", "VCMagnitude"
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAC
                Select Case ctl.Name
                    Case "VABAngle", "VABMagnitude", "VBCAngle", "VBCMagnitude", "VBAngle", "VBMagnitude"
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            ' In Delta, the phase-to-neutral readouts are disabled only when no grounded delta
            ' input is configured.
            Case IDGC2020HD.GeneratorConnectionModes.Delta
                Select Case ctl.Name
                    Case "VAAngle", "VAMagnitude", "VBAngle", "VBMagnitude", "VCAngle", "VCMagnitude"
                        If Plugin.GroundedDeltaInput = IDGC2020HD.InputModes.None Then
                            Return BaseMeterController.ControlStateEnum.Disabled
                        End If
                End Select
        End Select

        ' Current pass, reached by every control the voltage pass did not disable. Each case scans
        ' all aux CTs. For example, on Bus2 with one CT set to Bus2PhaseB, IB and the
        ' sequence/average readouts stay enabled, while IA and IC become Disabled.
        Select Case ctl.Name
            Case "IAAngle", "IAMagnitude" 'Bus1PhaseA or Bus2PhaseA must be connected
                Dim valid As Boolean = False
                ' Enum.GetValues gives every defined aux CT. Exit For stops at the first CT wired
                ' to the wanted phase of this bus.
                For Each item As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim conn As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(item, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
                    Select Case _bus
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseA Then
                                valid = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseA Then
                                valid = True
                                Exit For
                            End If
                    End Select
                Next
                ' Exit Select jumps to the base call after this Select, so the base class still
                ' decides the final state of a connected channel.
                If valid = True Then
                    Exit Select
                Else
                    Return BaseMeterController.ControlStateEnum.Disabled
                End If

            Case "IBAngle", "IBMagnitude" 'Bus1PhaseB or Bus2PhaseB must be connected
                Dim valid As Boolean = False
                For Each item As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim conn As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(item, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
                    Select Case _bus
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseB Then
                                valid = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseB Then
                                valid = True
                                Exit For
                            End If
                    End Select
                Next
                If valid = True Then
                    Exit Select
                Else
                    Return BaseMeterController.ControlStateEnum.Disabled
                End If

            Case "ICAngle", "ICMagnitude" 'Bus1PhaseC or Bus2PhaseC must be connected
                Dim valid As Boolean = False
                For Each item As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim conn As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(item, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
                    Select Case _bus
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseC Then
                                valid = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseC Then
                                valid = True
                                Exit For
                            End If
                    End Select
                Next
                If valid = True Then
                    Exit Select
                Else
                    Return BaseMeterController.ControlStateEnum.Disabled
                End If

            ' These readouts need only one CT on any phase of this bus.
            Case "I1Magnitude", "I2Magnitude", "3I0Magnitude", "IAvgMagnitude" 'Bus1Phase(A-C) and/or Bus2Phase(A-C) must be connected
                Dim valid As Boolean = False
                For Each item As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    Dim conn As IDGC2020HD.AuxCTConnectionModes = Plugin.AuxCTConnection(item, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
                    Select Case _bus
                        Case IDGC2020HD.SourceConfiguration.Bus1
                            If (conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseA) OrElse (conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseB) OrElse (conn = IDGC2020HD.AuxCTConnectionModes.Bus1PhaseC) Then
                                valid = True
                                Exit For
                            End If
                        Case IDGC2020HD.SourceConfiguration.Bus2
                            If (conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseA) OrElse (conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseB) OrElse (conn = IDGC2020HD.AuxCTConnectionModes.Bus2PhaseC) Then
                                valid = True
                                Exit For
                            End If
                    End Select
                Next
                If valid = True Then
                    Exit Select
                Else
                    Return BaseMeterController.ControlStateEnum.Disabled
                End If

            ' Voltage and other controls not disabled above get the base class state.
            Case Else
                Return MyBase.GetControlState(ctl)
        End Select

        ' Reached only from Exit Select after a current check passes.
        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary>
    ''' Adds the bus-specific key first, then the shared keys, all at Low priority, then defers to
    ''' the base. With _bus Unknown, only the shared keys are added.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        Select Case _bus
            Case IDGC2020HD.SourceConfiguration.Bus1
                keys.Add("408103070", RegisteredMeteringController.MeteringPriority.Low)
            Case IDGC2020HD.SourceConfiguration.Bus2
                keys.Add("408103074", RegisteredMeteringController.MeteringPriority.Low)
        End Select
        keys.Add("1901000", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("500000005", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("500000006", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("500000007", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("500000008", RegisteredMeteringController.MeteringPriority.Low)

        MyBase.RegisterAdditionalKeys(keys)
    End Sub

#End Region

#End Region

#Region "Event Handlers"
    Private Sub MeterBusController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Select Case _bus
            Case IDGC2020HD.SourceConfiguration.Bus1
                ' Expects the view to hold a Label under "Name". Bus1 and Bus2 read different
                ' setting keys from the device or the loaded file.
                CType(AutoGenView.ControlTable("Name"), Label).Text = GetDeviceOrFileSettingValueByKey("600330001")
            Case IDGC2020HD.SourceConfiguration.Bus2
                CType(AutoGenView.ControlTable("Name"), Label).Text = GetDeviceOrFileSettingValueByKey("600330002")
        End Select
    End Sub
#End Region

End Class
