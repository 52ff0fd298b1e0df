Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class MeterVrmRTDInputsController
    Inherits AppMeterController

#Region "Constants"
    Private Const _function As FunctionListEnum = FunctionListEnum.MeteringVoltageReg
#End Region

#Region "Private Fields"
    ''' <summary>
    ''' Set in Initialize and read by both the label refresh and the enabled check.
    ''' </summary>
    Private _vrmApp As IVRMex
    Private _vrmModule As IVRMex.VrmModules = IVRMex.VrmModules.Unknown
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Both fields are set before MyBase.Initialize, so they are already in place if the base
    ''' raises handlers that read them. CType throws InvalidCastException if app does not implement
    ''' IVRMex.
    ''' </summary>
    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication,
                                       viewNameSuffix As String,
                                       viewText As String)

        _vrmApp = CType(app, IVRMex)
        _vrmModule = IVRMex.VrmModules.Vrm1
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private Sub MeterVrmRTDInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Try
            ' For each input n, the first call of each pair binds the single OutOfRange LED to the
            ' out-of-range bit. The second call passes False, so the four threshold LEDs are bound
            ' from the THRESH1 bit instead. For n = 3 this fills Input3Status, Input3Alarm and
            ' Input3PreAlarm.
            For currentInput As Integer = 1 To 8
                SetStatusBitNumber(String.Format("Input{0}", currentInput),
                                   App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTD_INPUT_{0}_OUT_OF_RANGE",
                                                                             currentInput)))

                SetStatusBitNumber(String.Format("Input{0}", currentInput),
                                   App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTDPROTECTION{0}_THRESH1_TRIP",
                                                                             currentInput)), False)

                SetAlarmBitNumber(String.Format("Input{0}", currentInput),
                                  App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTD_INPUT_{0}_OUT_OF_RANGE_ALARM",
                                                                            currentInput)))
                SetAlarmBitNumber(String.Format("Input{0}", currentInput),
                                App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTDPROTECTION{0}_THRESH1_ALARM",
                                                                          currentInput)), False)

                SetPreAlarmBitNumber(String.Format("Input{0}", currentInput),
                                     App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTD_INPUT_{0}_OUT_OF_RANGE_PREALARM",
                                                                               currentInput)))
                SetPreAlarmBitNumber(String.Format("Input{0}", currentInput),
                                     App.Dac.BinaryPoints.GetBPI(String.Format("VRM1_RTDPROTECTION{0}_THRESH1_PREALARM",
                                                                               currentInput)), False)

            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub MeterVrmRTDInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' Labels are read from RAM on every update, so the captions follow the current RAM labels
        ' each time.
        SetProgrammableLabels(_vrmApp.Vrm1RTDInputLabels(_vrmModule, SettingsCollection.SettingCollectionTypeEnum.RAM))

    End Sub

#End Region

#Region "Public Overrides"
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.RAM)

    End Function

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        ' When Vrm1 is not enabled in RAM, every control is Off regardless of its name; otherwise
        ' the base decides.
        If Not IsEnabled() Then
            Return BaseMeterController.ControlStateEnum.Off
        End If
        Return MyBase.GetControlState(ctl)

    End Function

    Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)

        ' When CCValue is above 5, each RTD label key is added at Low priority and the status key
        ' at Normal priority. At 5 or below, only the base keys are registered.
        If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RAM).CCValue > 5 Then
            Array.ForEach(AppCommonKeys.Vrm1RTDLabels,
                          Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
            keys.Add("604740000", RegisteredMeteringController.MeteringPriority.Normal)

        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub
#End Region

#Region "Private Methods"
    Private Function IsEnabled() As Boolean

        Return _vrmApp.VrmEnabled(_vrmModule, SettingsCollection.SettingCollectionTypeEnum.RAM)

    End Function

    Private Sub SetStatusBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)

        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)

    End Sub

    Private Sub SetAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)

        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange, True)

    End Sub

    Private Sub SetPreAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)

        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange, True)

    End Sub

    ''' <summary>
    ''' With hasOutOfRange, the container gets one OutOfRange LED at startingBitNumber and returns
    ''' early. Otherwise its four threshold LEDs take bits spaced 4 apart; a start of 200 gives bits
    ''' 200, 204, 208 and 212. Only the alarm and pre-alarm containers pass isAlarm, so status LEDs
    ''' keep their default color.
    ''' </summary>
    Private Sub SetContainerBitNumbers(ByVal containerName As String,
                                       startingBitNumber As Integer,
                                       Optional ByVal hasOutOfRange As Boolean = True, Optional ByVal isAlarm As Boolean = False)

        If hasOutOfRange Then
            SetLEDBitNumber(String.Format("{0}OutOfRange", containerName), startingBitNumber)

            ' Need to set the active color to red for all alarm LEDs now, since they are no longer
            ' the percent LEDs
            If isAlarm Then
                SetActiveColorToRed(String.Format("{0}OutOfRange", containerName))
            End If
            Return
        End If
        ' Set the bits for the thresholds
        For currentThreshold As Integer = 1 To 4
            SetLEDBitNumber(String.Format("{0}Threshold{1}", containerName, currentThreshold), startingBitNumber + ((currentThreshold - 1) * 4))
            If isAlarm Then
                SetActiveColorToRed(String.Format("{0}Threshold{1}", containerName, currentThreshold))
            End If
        Next

    End Sub

    Private Sub SetProgrammableLabels(ByVal labels() As String)
        ' Label i goes to control Input(i+1), so labels(0) captions Input1. The array length, not
        ' a fixed eight, sets how many captions are written.
        For i As Integer = 0 To labels.Length - 1
            SetProgrammableLabel(String.Format("Input{0}", 1 + i), labels(i))
        Next
    End Sub

    Private Sub SetProgrammableLabel(ByVal inputName As String,
                                     ByVal label As String)
        AutoGenView.ControlTable.Item(inputName).Text = label
    End Sub
#End Region

End Class
