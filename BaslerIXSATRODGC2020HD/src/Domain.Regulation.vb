' Supplies this device's part of real-time monitoring, tap calculation, auto-tune gating and
' regulation setpoint handling, mostly by reading and writing settings through the base domain's
' key lookups. Monitor preferences are read from and written to one shared user-settings object,
' and self-tune trace points are reshaped before plotting. Tap calculation gathers CT and voltage
' ratings from settings, hands them to a calculator, and then either passes both results to a
' send-and-save delegate or saves them directly. Setpoint ranges are derived as percentages of a
' rated value and pushed into in-memory screen object limits, and the stored setpoint is clamped
' into that range.
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.Reflection
Imports Basler.TracerX
Imports Basler.ConfigSettings
Imports Basler.Utilities

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD
    Implements IEthernetApp
    Implements IFunctionDisabledApp
    Implements IIoGenApp
    Implements IConfigElement
    Implements IConfigProtect
    Implements IRS485App
    Implements ICEMex
    Implements IAEMex
    Implements IVRMex
    Implements IRTM
    Implements IRegisteredMetering
    Implements ICustomCurveApp
    Implements I87TapApp
    Implements IUFLimiter
    Implements IRegulation
    Implements IAutoTune

    ''' <summary>
    ''' Only parameter indexes 33 to 35 are reshaped, and all other indexes leave the points alone.
    ''' Non-negative Y becomes 1 - Y and negative Y becomes -1 - Y. So 0.3 becomes 0.7 and -0.3
    ''' becomes -0.7, which flips each half of the signal within its own unit band. Y = 1 and Y = -1
    ''' both land on 0.
    ''' </summary>
    Public Sub SpecialPointsProcessing(selectedParameterIndex As Integer, pts As List(Of ZGphPoint)) Implements IRTM.SpecialPointsProcessing
        Select Case selectedParameterIndex
            ' SELF TUNE DATA VT (1st Channel) and VR (2nd channel) trace changes
            Case 33 To 35
                For Each p In pts
                    ' Adding 2 first makes the later negate-and-shift keep a negative input below
                    ' zero. Without it, -0.3 would end up at 1.3 and overlap the positive trace.
                    If p.Y < 0 Then p.Y += 2 'line shift needed to avoid overlapping signal up and down

                    p.Y = -1 * p.Y 'negative

                    p.Y = p.Y + 1 'line shift needed to avoid overlapping signal up and down
                Next ' point
        End Select
    End Sub

    ''' <summary>
    ''' The graph count, auto-size and sync flags all live on the same RealTimeMonitor object in
    ''' user settings, so each getter returns whatever the matching setter last stored there.
    ''' </summary>
    Public Function GetNumGraphsDisplayed() As Integer Implements IRTM.GetNumGraphsDisplayed
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.NumGraphsDisplayed
    End Function

    Public Sub SetNumGraphsDisplayed(count As Integer) Implements IRTM.SetNumGraphsDisplayed
        UserSettings.Get().DGC2020HD.RealTimeMonitor.NumGraphsDisplayed = count

    End Sub

    Public Function GetAutoSizeEnabled() As Boolean Implements IRTM.GetAutoSizeEnabled

        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.AutoSizeEnabled
    End Function

    Public Sub SetAutoSizeEnabled(enable As Boolean) Implements IRTM.SetAutoSizeEnabled

        UserSettings.Get().DGC2020HD.RealTimeMonitor.AutoSizeEnabled = enable
    End Sub

    ''' <summary>
    ''' Indexes 0 to 5 select the matching RealTimeMonitor.ParameterSelection setting, converted
    ''' with CInt. Any other index, including negatives, returns 0 rather than throwing.
    ''' </summary>
    Public Function GetRTMParamSettingValue(ParamIndex As Integer) As Integer _
        Implements IRTM.GetRTMParamSettingValue
        Select Case (ParamIndex)
            Case 0
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection0"))
            Case 1
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection1"))
            Case 2
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection2"))
            Case 3
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection3"))
            Case 4
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection4"))
            Case 5
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection5"))
            Case Else
                Return 0
        End Select
    End Function

    Public Function GetSyncGraphsEnabled() As Boolean Implements IRTM.GetSyncGraphsEnabled
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.SyncGraphsEnabled
    End Function

    Public Sub SetSyncGraphsEnabled(enable As Boolean) Implements IRTM.SetSyncGraphsEnabled
        UserSettings.Get().DGC2020HD.RealTimeMonitor.SyncGraphsEnabled = enable
    End Sub

    ''' <summary>
    ''' Shadows the base member and reports False for every call, whatever the settings hold.
    ''' </summary>
    Public Shadows Function ShowFVR() As Boolean Implements IRTM.ShowFVR
        Return False
    End Function

    ''' <summary>
    ''' Has the event-handler signature of a toolbar item click. The dialog is modal, is owned by
    ''' the main MDI view, and is disposed by the Using block once it closes.
    ''' </summary>
    Private Sub ShowDeviceLoader(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Using DLview As New DeviceLoader.DeviceLoaderView
            DLview.ShowDialog(Me.MainMDIViewController.View, Me)
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only when the calculator accepts both CT specs and the results are sent or
    ''' saved. On failure the calculator's message is shown to the owner and False is returned. The
    ''' tap limits come from the remote CT mode.
    ''' </summary>
    Public Function CalculateTaps(owner As ContainerControl, sendandSaveDel As BaseDomain.SendAndSaveDelegate) As Boolean _
        Implements I87TapApp.CalculateTaps
        Dim success As Boolean = False
        Dim minTapValue As Double = 0
        Dim maxTapValue As Double = 0

        ' The CT mode selects which element attribute membership ("1A" or "5A") supplies the tap
        ' limits. For any other mode both limits stay 0. If no attribute matches, FirstOrDefault
        ' yields the default value instead of throwing.
        Select Case CT(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RemoteSetting)
            Case IDGC2020HD.CtModes._1A
                minTapValue = (From attr As DataLibrary.ElementAttribute In Dac.ScreenObjects.ElementAttributes
                    Where attr.Group = "PhaseCurrConfig_Tap_ATTR" And
                          attr.ConfigurationMembership = "1A" Select attr.Minimum.Value).FirstOrDefault()

                maxTapValue = (From attr2 As DataLibrary.ElementAttribute In Dac.ScreenObjects.ElementAttributes
                    Where attr2.Group = "PhaseCurrConfig_Tap_ATTR" And
                          attr2.ConfigurationMembership = "1A" Select attr2.Maximum.Value).FirstOrDefault()
            Case IDGC2020HD.CtModes._5A
                minTapValue = (From attr3 As DataLibrary.ElementAttribute In Dac.ScreenObjects.ElementAttributes
                    Where attr3.Group = "PhaseCurrConfig_Tap_ATTR" And
                          attr3.ConfigurationMembership = "5A" Select attr3.Minimum.Value).FirstOrDefault()

                maxTapValue = (From attr4 As DataLibrary.ElementAttribute In Dac.ScreenObjects.ElementAttributes
                    Where attr4.Group = "PhaseCurrConfig_Tap_ATTR" And
                          attr4.ConfigurationMembership = "5A" Select attr4.Maximum.Value).FirstOrDefault()
        End Select
        ' The calculator gets the min and max tap limits found above; it receives them before any
        ' taps are computed.
        Dim tc As New TapCalculator With {.MinTapValue = minTapValue, .MaxTapValue = maxTapValue}
        ' The helper converts ratings for a given source configuration; it is shared by both spec
        ' blocks below.
        Dim puConvHelper As New PerUnitConversionHelper(Me)


        ' The generator spec reads kV line-to-line and scales it by 1000, so 13.8 becomes 13800.
        ' Rated kVA is also scaled by 1000. A CT connection setting of 0 means Y, and any other
        ' value means Delta. The diff circuit integer is cast straight to the calculator's enum.
        Dim _specGen As New TapCalculator.CTSpecs() With
            {
                .KVRating = CDbl(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.GeneratorPTConnection_KVLineToLine_VT)) *
                            1000, .MVARating = puConvHelper.RatedKva(IDGC2020HD.SourceConfiguration.Generator)*1000,
                .CTRatio = puConvHelper.CTRatio(IDGC2020HD.SourceConfiguration.Generator),
                .CTConnection =
                    If(CInt(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.GeneratorCTConnection_GenCTConnectionMode_CT)) =
                       0, TapCalculator.CTConnectionType.Y, TapCalculator.CTConnectionType.Delta),
                .DiffCircuit =
                    DirectCast(CInt(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.GeneratorCTConnection_GenCTConnectionMode_Diff)),
                               TapCalculator.DiffCircuitType)
            }

        ' The 87G spec uses its own kV, CT connection and diff settings and the 87G CT ratio, but
        ' the same generator rated kVA as the generator spec.
        Dim _spec87G As New TapCalculator.CTSpecs() With
            {
                .KVRating = CDbl(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.Diff_PTConnection_KV_VT)) * 1000,
                .MVARating = puConvHelper.RatedKva(IDGC2020HD.SourceConfiguration.Generator) * 1000,
                .CTRatio = puConvHelper.CTRatio(IDGC2020HD.SourceConfiguration._87G),
                .CTConnection =
                    If(CInt(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.Diff_CTConnect_Connection_CT)) = 0,
                       TapCalculator.CTConnectionType.Y, TapCalculator.CTConnectionType.Delta),
                .DiffCircuit =
                    DirectCast(CInt(GetSettingValueByKey(Dac.SettingKeys.ControlConfig.Diff_CTConnect_Diff)),
                               TapCalculator.DiffCircuitType)
            }


        ' These two values are filled by CalculateTaps through its output arguments and are
        ' meaningful only when it returns True.
        Dim _tapGen As Double
        Dim _tap87G As Double


        If (tc.CalculateTaps(_specGen, _spec87G, _tapGen, _tap87G)) Then
            If sendandSaveDel IsNot Nothing Then
                ' sendData and saveKey are parallel lists, so order matters: index 0 pairs the
                ' generator tap with the TapGen key, and index 1 pairs the 87G tap with the Tap87G
                ' key.
                Dim sendData As New ArrayList()
                Dim saveKey As New ArrayList()
                ' Both taps are formatted with the same two-decimal pattern whether they go
                ' through the delegate or are saved directly.
                sendData.Add(FormatUtils.Format(_tapGen, "#0.00"))
                sendData.Add(FormatUtils.Format(_tap87G, "#0.00"))
                saveKey.Add(Dac.SettingKeys.OverCurrent.PhaseOC_NV_TapGen)
                saveKey.Add(Dac.SettingKeys.OverCurrent.PhaseOC_NV_Tap87G)

                sendandSaveDel(sendData, saveKey, True, False)
            Else
                ' Without a delegate, the values are only saved through SaveSettingByKey, each
                ' under the same key the delegate path would use.
                SaveSettingByKey(Dac.SettingKeys.OverCurrent.PhaseOC_NV_TapGen, FormatUtils.Format(_tapGen, "#0.00"))
                SaveSettingByKey(Dac.SettingKeys.OverCurrent.PhaseOC_NV_Tap87G, FormatUtils.Format(_tap87G, "#0.00"))
            End If

            success = True
        Else
            ' The calculator's ErrorMessage is shown as-is under the auto tap calculation error
            ' title.
            CustomMessageBoxController.ShowMessage(owner,
                                                   tc.ErrorMessage,
                                                   TextResources.DialogTitle_AutoTapCalcError)
        End If

        Return success
    End Function

    ''' <summary>
    ''' Fixed setting key, returned unchanged on every read.
    ''' </summary>
    Public Readonly Property UFLowLimiterKey As String Implements IUFLimiter.UFLowLimiterKey
        Get
            Return "1920106"
        End Get
    End Property

#Region "Regulation Method"
    ''' <summary>
    ''' The firmware check and the module check stop at the first failure. When both pass, the
    ''' engine-running and stop-regulator checks run independently, so both messages can be reported
    ''' together. For example, engine 0 and stop regulator 1 give two lines and False. The reason
    ''' string is empty when True is returned.
    ''' </summary>
    Public Function CanStartAutoTune(bc As BaseMeterController, ByRef reason As String) As Boolean Implements IAutoTune.CanStartAutoTune

        ' ret starts True and is only ever cleared, so any failed check makes the result False.
        Dim ret As Boolean = True
        Dim sb As New System.Text.StringBuilder()

        '1.	Version of FW in the device supports.
        If GetRealTimeCCData().CCValue < 6 Then
            ' A real-time CC value below 6 rejects auto-tune before the module and engine checks
            ' run.
            ret = False
            Dim errMsg As String = MLString.ml_string(18235, "The version of firmware in the device does not support Auto Tune.")
            sb.AppendLine(errMsg)
        ElseIf Not (Me.VrmEnabled(IVRMex.VrmModules.Vrm1, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RemoteSetting)) Then
            ret = False
            Dim errMsg As String = MLString.ml_string(18236, "Auto Tuning requires a Voltage Regulation Module to be configured.")
            sb.AppendLine(errMsg)
        Else
            '2.	Making sure the Engine is cranked to run. VRMCONTROLLERSETTINGS_STOP_REGULATOR if this value is false.

            If bc.GetBpiValue(Dac.BinaryPoints.GetBPI(Dac.BinaryPoints.SettingKeys.GensetController_EngineRunning)) <> 1 Then
                ret = False
                Dim errMsg As String = MLString.ml_string(18237, "Engine must be running to start Auto Tune.")
                sb.AppendLine(errMsg)
            End If

            ' The engine binary point must read exactly 1, and the stop-regulator point must read
            ' exactly 0. Any other reading counts as not ready.
            If bc.GetBpiValue(Dac.BinaryPoints.GetBPI(Dac.BinaryPoints.SettingKeys.VrmControllerSettings_StopRegulator)) <> 0 Then
                ret = False
                Dim errMsg As String = MLString.ml_string(18238, "Auto Tune cannot start when the Stop Regulator contact is true.")
                sb.AppendLine(errMsg)
            End If

        End If


        ' Each failure was added with AppendLine, so the reason holds one line per failed check,
        ' ending in a newline.
        reason = sb.ToString()

        Return ret
    End Function

    ''' <summary>
    ''' Poll interval of 100 ms. The sample rate below is 5 / 1000.0 = 0.005 s, narrowed to Single
    ''' on return.
    ''' </summary>
    Public Function GetAutoTunePollRateInMs() As Integer Implements IAutoTune.GetAutoTunePollRateInMs
        Return 100
    End Function

    ''' <summary>
    ''' The self-tune mode key and both data stream keys are resolved by name through GetSettingKey,
    ''' not hard-coded.
    ''' </summary>
    Public Function GetSelfTuneModeKey() As String Implements IAutoTune.GetSelfTuneModeKey
        Return GetSettingKey("SelfTuningParams.Self_Tune_Mode")
    End Function

    Public Function GetVtDataKey() As String Implements IAutoTune.GetVtDataKey
        Return GetSettingKey("SelfTuningData.Vt_Data_Stream")
    End Function

    Public Function GetVrDataKey() As String Implements IAutoTune.GetVrDataKey
        Return GetSettingKey("SelfTuningData.Vr_Data_Stream")
    End Function

    Public Function GetAutoTuneSampleRateInSec() As Single Implements IAutoTune.GetAutoTuneSampleRateInSec
        Return 5 / 1000.0
    End Function

    ''' <summary>
    ''' Always reports a dc field type.
    ''' </summary>
    Public ReadOnly Property FieldSelection As IRegulation.FieldType Implements IRegulation.FieldSelection
        Get
            Return IRegulation.FieldType.dc
        End Get
    End Property

    ''' <summary>
    ''' Returns five zeros for every call. The controller argument is not read.
    ''' </summary>
    Public Function GetDESCMode(bc As BaseController) As List(Of Integer) Implements IRegulation.GetDESCMode

        Dim modes As New List(Of Integer) From {0, 0, 0, 0, 0}

        Try
            Return modes
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return modes
    End Function

    ''' <summary>
    ''' Maps each setpoint mode to four keys in this order: setpoint, rated value, min percent and
    ''' max percent. All voltage modes share the same rated and percent keys. Each PF mode passes
    ''' its setpoint key as the rated key too. Modes not listed do nothing.
    ''' </summary>
    Public Sub UpdateSetpointRange(view As BaseView, ctrl As Control, mode As IRegulation.SetpointMode) Implements IRegulation.UpdateSetpointRange
        Select Case mode
            Case IRegulation.SetpointMode.Voltage_Manual_Mode
                UpdateSetpointRange(view, ctrl, "1920005", "501000004",
                                    "1920006", "1920007")

            Case IRegulation.SetpointMode.Voltage_Auto_Mode_Control_Point_1
                UpdateSetpointRange(view, ctrl, "1920009", "501000004",
                                    "1920006", "1920007")

            Case IRegulation.SetpointMode.Voltage_Auto_Mode_Control_Point_2
                UpdateSetpointRange(view, ctrl, "1920011", "501000004",
                                    "1920006", "1920007")

            Case IRegulation.SetpointMode.Voltage_Auto_Mode_Control_Point_3
                UpdateSetpointRange(view, ctrl, "1920013",
                                    "501000004", "1920006",
                                    "1920007")

            Case IRegulation.SetpointMode.Voltage_Auto_Mode_Control_Point_4
                UpdateSetpointRange(view, ctrl, "1920015",
                            "501000004", "1920006",
                            "1920007")

            Case IRegulation.SetpointMode.Voltage_Auto_Mode_Control_Point_5
                UpdateSetpointRange(view, ctrl, "1920017",
                            "501000004", "1920006",
                            "1920007")

            Case IRegulation.SetpointMode.PF_Manual_Mode
                UpdateSetpointRange(view, ctrl, "1920028", "1920028", "1920029", "1920030")

            Case IRegulation.SetpointMode.PF_Auto_Mode_Control_Point_1
                UpdateSetpointRange(view, ctrl, "1920032", "1920032", "1920029", "1920030")

            Case IRegulation.SetpointMode.PF_Auto_Mode_Control_Point_2
                UpdateSetpointRange(view, ctrl, "1920034", "1920034", "1920029", "1920030")

            Case IRegulation.SetpointMode.PF_Auto_Mode_Control_Point_3
                UpdateSetpointRange(view, ctrl, "1920036", "1920036", "1920029", "1920030")

            Case IRegulation.SetpointMode.PF_Auto_Mode_Control_Point_4
                UpdateSetpointRange(view, ctrl, "1920038", "1920038", "1920029", "1920030")

            Case IRegulation.SetpointMode.PF_Auto_Mode_Control_Point_5
                UpdateSetpointRange(view, ctrl, "1920040", "1920040", "1920029", "1920030")

        End Select
    End Sub

    ''' <summary>
    ''' Min and max are rated × percent / 100, rounded through the setpoint's own format. For
    ''' example, rated 480 with 90 and 110 gives 432 and 528. The screen object limits are updated
    ''' first, then the stored setpoint is clamped by saving the bound it crossed. Any exception is
    ''' logged and swallowed, so the limits may already be changed when the clamp is skipped.
    ''' </summary>
    Public Sub UpdateSetpointRange(view As BaseView, ctrl As Control, SetpointKey As String, RatedKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements IRegulation.UpdateSetpointRange
        Try
            ' Matches the full runtime type name, so only the two numeric control types get a
            ' range. Other controls, including subclasses, fall through untouched.
            Select Case ctrl.GetType().ToString()
                Case "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel", "Basler.IXSATRO.CustomControls.NumericTextBox"
                    Dim range As New ScreenLibrary.IRegulation.Range
                    range.Min = CDbl(FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMinKey)) / 100, GetSettingFormat(SetpointKey), "0"))
                    range.Max = CDbl(FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMaxKey)) / 100, GetSettingFormat(SetpointKey), "0"))

                    Dim item As MainLibrary.ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, ctrl.Name, view.ViewNameSuffix)
                    UpdateObjDefMinMaxInMemory(item, range.Min, range.Max)
                    ' The current value is rounded with the same format as the bounds before
                    ' comparing. This keeps a value that only differs past the displayed precision
                    ' from being treated as out of range.
                    Dim currentValue As Single = CSng(FormatUtils.Format(CSng(GetSettingValueByKey(SetpointKey)), GetSettingFormat(SetpointKey), "0"))
                    If currentValue < range.Min Then
                        SaveSettingByKey(SetpointKey, range.Min.ToString())
                    ElseIf currentValue > range.Max Then
                        SaveSettingByKey(SetpointKey, range.Max.ToString())
                    End If
            End Select
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same range and clamp rule as the control-based overload, but the screen object comes from
    ''' the work object for the key under the remote active CC data, with no view or control type
    ''' filter.
    ''' </summary>
    Public Sub UpdateSetpointRangeByKey(SetpointKey As String, RatedKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements IRegulation.UpdateSetpointRangeByKey
        Try
            Dim range As New ScreenLibrary.IRegulation.Range
            range.Min = CDbl(FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMinKey)) / 100, GetSettingFormat(SetpointKey), "0"))
            range.Max = CDbl(FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMaxKey)) / 100, GetSettingFormat(SetpointKey), "0"))

            Dim item As Basler.IXSATRO.MainLibrary.ScreenObjectCollection.ScreenObjectItem = Dac.GetWorkObject(SetpointKey, ActiveCCData(SettingCollectionTypeEnum.RemoteSetting))

            UpdateObjDefMinMaxInMemory(item, range.Min, range.Max)
            Dim currentValue As Double = FormatUtils.Format(CDbl(GetSettingValueByKey(SetpointKey)), GetSettingFormat(SetpointKey), "0")
            If currentValue < range.Min Then
                SaveSettingByKey(SetpointKey, range.Min.ToString())
            ElseIf currentValue > range.Max Then
                SaveSettingByKey(SetpointKey, range.Max.ToString())
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Throws NotImplementedException on every call. PF setpoint modes go through the per-mode
    ''' UpdateSetpointRange above.
    ''' </summary>
    Public Sub UpdatePFSetpointRange(view As BaseView, ctrl As Control, SetpointKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements IRegulation.UpdatePFSetpointRange
        Throw New NotImplementedException("UpdatePFSetpointRange not used in 2020HD")
    End Sub

    ''' <summary>
    ''' Keeps the control's existing attribute minimum and caps its maximum at the current value of
    ''' the max setting. This keeps the min entry from exceeding the stored max. UpdateMaxRange
    ''' applies the mirror rule.
    ''' </summary>
    Public Sub UpdateMinRange(view As BaseView, minCtrl As Control, SetpointMaxKey As String) Implements IRegulation.UpdateMinRange
        Dim item As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, minCtrl.Name, view.ViewNameSuffix)
        UpdateObjDefMinMaxInMemory(item, CSng(item.ElementAttribute("").Minimum), CSng(GetSettingValueByKey(SetpointMaxKey)))
    End Sub

    Public Sub UpdateMaxRange(view As BaseView, maxCtrl As Control, SetpointMinKey As String) Implements IRegulation.UpdateMaxRange
        Dim item As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, maxCtrl.Name, view.ViewNameSuffix)
        UpdateObjDefMinMaxInMemory(item, CSng(GetSettingValueByKey(SetpointMinKey)), CSng(item.ElementAttribute("").Maximum))
    End Sub

    ''' <summary>
    ''' Each IRegulation member from here that throws NotImplementedException does so on every call.
    ''' Callers reaching them through the interface get that exception.
    ''' </summary>
    Public Function GetDefaultPFRange() As IRegulation.PFRange Implements IRegulation.GetDefaultPFRange
        Throw New NotImplementedException("GetDefaultPFRange is not being used in 2020HD")
    End Function

    Public Function GetPFSetpointRange(ctl As CustomControls.INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String) As IRegulation.PFRange Implements IRegulation.GetPFSetpointRange
        Throw New NotImplementedException("GetPFSetpointRange is not being used in 2020HD")
    End Function

    Public Sub ValidatePFSetpoint(ctl As CustomControls.INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String, e As ValidatingEventArgs) Implements IRegulation.ValidatePFSetpoint
        Throw New NotImplementedException("ValidatePFSetpoint is not being used in 2020HD")
    End Sub

    Public Sub ValidateRatedPF(ctl As CustomControls.INumericControl, e As ValidatingEventArgs) Implements IRegulation.ValidateRatedPF
        Throw New NotImplementedException("ValidateRatedPF is not being used in 2020HD")
    End Sub

    Public Function GetRatedVoltage(type As IRegulation.RatingType) As Double Implements IRegulation.GetRatedVoltage
        Throw New NotImplementedException("GetRatedVoltage is not being used in 2020HD")
    End Function

    Public Function GetRatedCurrent(type As IRegulation.RatingType) As Double Implements IRegulation.GetRatedCurrent
        Throw New NotImplementedException("GetRatedCurrent is not being used in 2020HD")
    End Function

    ''' <summary>
    ''' Same generator rated kVA that CalculateTaps scales by 1000 for both CT specs; it is returned
    ''' here unscaled.
    ''' </summary>
    Public Function GetRatedKVA() As Double Implements IRegulation.GetRatedKVA
        Return New PerUnitConversionHelper(Me).RatedKva(IDGC2020HD.SourceConfiguration.Generator)
    End Function

    Public Function GetRatedKW() As Double Implements IRegulation.GetRatedKW
        Throw New NotImplementedException("GetRatedKW is not being used in 2020HD")
    End Function

    Public Function GetNominalFrequency() As Double Implements IRegulation.GetNominalFrequency
        Throw New NotImplementedException("GetNominalFrequency is not being used in 2020HD")
    End Function


#End Region

End Class
