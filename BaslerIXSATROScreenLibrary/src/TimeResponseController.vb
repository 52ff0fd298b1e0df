' Runs a time-response test from its view by writing device settings and arming a timer that stops
' the test on its own. Initialize takes the view and the regulation and RTM interfaces, sets up
' the special display units, then syncs the signal-dependent controls. Starting disables the
' inputs, writes the enable and test-mode settings, and sets the timer; stopping re-enables the
' inputs and writes them back to 0. _TRState moves through Starting, Started, Stopping and Normal,
' and closing the form ends the test only when it is Started.
Option Explicit On

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class TimeResponseController
    Inherits BaseSettingsController


#Region "Variables"

    ''' <summary>
    ''' PrimaryUnitFormat keeps a {0} placeholder; UseSpecialDisplayUnit assigns one of these two
    ''' formats to a control's UnitFormat, depending on the threshold display mode.
    ''' </summary>
    Protected PrimaryUnitFormat As String = MLString.ml_string(7922, "Primary {0}")
    Protected PerUnitFormat As String = MLString.ml_string(7924, "Per Unit")

    Private WithEvents _view As TimeResponseView

    Private _ratedApp As IRegulation
    Private _rtmApp As IRTM

    ''' <summary>
    ''' Holds the device value for each entry of the signal combo, by index; the start logic
    ''' compares these strings with "1" (step) and "3" (sine swept).
    ''' </summary>
    Private _TestTypeComboData() As String
    Private _TESTTYPESTEP As String = 1.ToString
    Private _TESTTYPESINESWEPT As String = 3.ToString

    Public Event TimeRespStartMonitoring()
    Public Event TimeRespClose()

    Private _TRState As TRStateType

    Private Enum TRStateType
        Normal = 0
        Starting = 1
        Started = 2
        Stopping = 3
    End Enum

#End Region

#Region " Initialization "

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' _view must be set before InitPrimaryConversions, which registers conversions on view
    ''' controls before the base initialization runs; the combo data is read only after
    ''' MyBase.Initialize.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = Me.View

        _ratedApp = CType(app, IRegulation)
        _rtmApp = CType(app, IRTM)

        InitPrimaryConversions()

        MyBase.Initialize(app, viewNameSuffix, viewText)

        _TestTypeComboData = MyBase.GetComboBoxDeviceData(_view.uiSTSSignal)

        EvtTestSignalChanged()

        MyBase.ViewActive = True

        _view.uiStart.Enabled = app.IsConnected And app.IsLiveMode

    End Sub

#End Region

#Region "ThresholdDisplayUnit conversions"
    Private Sub InitPrimaryConversions()
        ' special conversions for primary display units
        MyBase.AddSpecialDisplayUnit(_view.uiSTSMagnitude, "", AddressOf Me.PercentConversion, "", False)
        ' Magnitude converts with a fixed base of 0.01, while Offset converts against the
        ' generator rated voltage and shows three decimals.
        MyBase.AddSpecialDisplayUnit(_view.uiSTSOffset, "Per Unit", AddressOf Me.PerUnitVoltageConversion, "0.000", False)

    End Sub

    Private Function PercentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double

        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, 0.01, e.Undo)

    End Function

    Private Function PerUnitVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratedVoltage As Double = _ratedApp.GetRatedVoltage(IRegulation.RatingType.Generator)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)

    End Function

    ''' <summary>
    ''' uiSTSMagnitude always takes its special unit; every other control follows the
    ''' ThresholdDisplayMode setting and also gets its UnitFormat changed as a side effect.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Select Case ctl.ControlName
            Case "uiSTSMagnitude"
                Return True
            Case Else
                If CInt(MyBase.App.GetSettingValue("ThresholdDisplayMode")) = ThresholdDisplayMode.PerUnit Then
                    ctl.UnitFormat = PerUnitFormat
                    Return True
                Else
                    ctl.UnitFormat = PrimaryUnitFormat
                    Return False
                End If
        End Select

    End Function

#End Region

#Region "Time Response"

    Private Sub EvtStartTimeResponse() Handles _view.StartTimeResponse
        _TRState = TRStateType.Starting

        ' If validation fails, no device setting is written and the view is reset.
        If _view.ValidateChildren() Then

            EnableControls(False)

            ' A failed start re-enables the inputs, so the user can retry.
            If Not StartTest() Then
                EnableControls(True)
                _TRState = TRStateType.Normal
            Else
                'if the frequency is 0 always start the timer so the test will be stopped
                If _TestTypeComboData(_view.uiSTSSignal.SelectedIndex) = _TESTTYPESTEP Then
                    If IsFrequencyZero(_view.uiSTSFrequency.Text) Then
                        EnableStopTimer()
                    End If
                Else
                    EnableStopTimer()
                End If
                _TRState = TRStateType.Started
            End If

        Else
            _view.ResetTest()
            _TRState = TRStateType.Normal
        End If
    End Sub

    Private Sub EnableStopTimer()

        If _TestTypeComboData(_view.uiSTSSignal.SelectedIndex) = _TESTTYPESINESWEPT Then
            Dim freqSteps As Integer

            ' Number of sweep steps, e.g. stop 10, start 1, step 0.5 gives 18.
            freqSteps = CInt((CDbl(_view.uiSSFStopFreq.Text) - CDbl(_view.uiSSFStartFreq.Text)) / CDbl(_view.uiSSFFreqStep.Text))

            ' With a 60 Hz nominal frequency, 18 steps and a 5 s delay: 1/60/4*18 = 0.075, plus 5
            ' plus 1 gives 6.075, CInt makes 6, so the interval is 6000 ms.
            _view.uiTimeDelayTimer.Interval = 1000 * CInt((1 / _ratedApp.GetNominalFrequency() / 4 * freqSteps) + (CInt(_view.uiTRTimeDelay.Text)) + 1)

        Else
            ' For example, a duration of 10 and a delay of 5 give (10+5+1)*1000 = 16000 ms.
            _view.uiTimeDelayTimer.Interval = 1000 * (CInt(_view.uiSTSDuration.Text) + CInt(_view.uiTRTimeDelay.Text) + 1)
        End If


        _view.uiTimeDelayTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Text that is not numeric counts as non-zero, so a step test with such text gets no stop
    ''' timer; values under 1e-8 in magnitude count as zero.
    ''' </summary>
    Private Function IsFrequencyZero(ByVal freq As String) As Boolean

        If Not IsNumeric(freq) Then Return False

        If Math.Abs(CDbl(freq)) < 0.00000001 Then Return True

        Return False

    End Function

    Private Sub EvtTimeDelayReached() Handles _view.TimeDelayReached
        _view.StopTest()
    End Sub


    ''' <summary>
    ''' Exceptions are logged and not rethrown; steps after a throwing call, such as disabling the
    ''' timer, are then skipped.
    ''' </summary>
    Private Sub EvtStopTimeResponse() Handles _view.StopTimeResponse
        Try
            _TRState = TRStateType.Stopping
            EnableControls(True)
            EndTest()

            _view.uiTimeDelayTimer.Enabled = False
            _TRState = TRStateType.Normal

        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' TimeRespClose is raised whether or not a test was running.
    ''' </summary>
    Private Sub EvtClose(ByVal e As System.ComponentModel.CancelEventArgs) Handles _view.CloseForm
        If _TRState = TRStateType.Started Then
            EndTest()
        End If

        RaiseEvent TimeRespClose()
    End Sub


    Private Sub EvtTestSignalChanged() Handles _view.TestSignalChanged
        ' Index 0 disables the test signal controls, and index 3 enables the sweep frequency
        ' controls.
        _view.EnableTestSignalControls(_view.uiSTSSignal.SelectedIndex <> 0)
        _view.EnableSweepFreqControls(_view.uiSTSSignal.SelectedIndex = 3)
    End Sub

    Private Sub AnalysisViewController_AppConnectionCreated() Handles Me.AppConnectionCreated
        ' When called off the UI thread, the handler re-invokes itself on the view's thread before
        ' touching controls.
        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionCreated))
        Else
            ' As in Initialize, live mode is checked here.
            _view.uiStart.Enabled = MyBase.App.IsConnected And MyBase.App.IsLiveMode
        End If
    End Sub

    Private Sub AnalysisViewController_AppConnectionDestroyed() Handles Me.AppConnectionDestroyed
        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionDestroyed))
        Else
            _view.StopTest()
            _view.uiStart.Enabled = False
        End If

    End Sub

    Private Sub EnableControls(ByVal enable As Boolean)
        _view.uiSIAVRSumming.Enabled = enable
        _view.uiSIPSSCompFreq.Enabled = enable
        _view.uiSIPSSElectPwr.Enabled = enable
        _view.usSIPSSDerivedSpeed.Enabled = enable
        _view.uiSIPSSManualSum.Enabled = enable
        _view.uiSIVarPF.Enabled = enable
        _view.uiSTSSignal.Enabled = enable
        _view.uiSTSMagnitude.Enabled = enable
        _view.uiSTSFrequency.Enabled = enable
        _view.uiSTSOffset.Enabled = enable
        _view.uiSTSDuration.Enabled = enable
        _view.uiSSFSweepType.Enabled = enable
        _view.uiSSFFreqStep.Enabled = enable
        _view.uiSSFStartFreq.Enabled = enable
        _view.uiSSFStopFreq.Enabled = enable
        _view.uiTRTimeDelay.Enabled = enable

        ' After the blanket enable, these calls re-apply the signal-dependent enabling; when
        ' disabling, everything stays disabled.
        If enable Then
            _view.EnableSweepFreqControls(_view.uiSTSSignal.SelectedIndex = 3)
        End If

        If enable Then
            _view.EnableTestSignalControls(_view.uiSTSSignal.SelectedIndex <> 0)
        End If


    End Sub

    ''' <summary>
    ''' These read device values: "1" means a step test and "2" means the trigger is enabled.
    ''' </summary>
    Public Function IsTestTypeStep() As Boolean
        Return (MyBase.GetSettingValueFromDevice("uiSTSSignal", True) = "1")
    End Function

    Public Function IsTriggerEnabled() As Boolean
        Return (MyBase.GetSettingValueFromDevice("uiTriggerStepEnabled", True) = "2")
    End Function

    ''' <summary>
    ''' Returns True when the trigger is off, so StartTest continues; otherwise the result is that
    ''' of the uiStartLogging write.
    ''' </summary>
    Private Function TriggerIFEnabled() As Boolean
        If IsTriggerEnabled() Then
            Return MyBase.SaveSettingValueToDevice("uiStartLogging", "1", True, False)
        End If

        Return True
    End Function

    Private Function TriggerStepIfEnabled() As Boolean
        ' Same as TriggerIFEnabled, but logging also requires a step test type.
        If IsTriggerEnabled() AndAlso IsTestTypeStep() Then
            Return MyBase.SaveSettingValueToDevice("uiStartLogging", "1", True, False)
        End If

        Return True
    End Function

    Private Function StartTest() As Boolean

        ' Each write that fails returns False right away, and the writes made before it stay on
        ' the device.
        If Not TriggerIFEnabled() Then Return (False)

        If Not MyBase.SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "0", True, False) Then Return (False)

        ' Blocks the calling thread for 500 ms between writing 0 and writing 1 to uiSysTestEnable.
        Threading.Thread.Sleep(500)

        If Not MyBase.SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "1", True, False) Then Return (False)

        If Not MyBase.SaveSettingValueToDevice("AnalysisView", "uiTestMode", "2", True, False) Then Return (False)

        Return (True)


    End Function

    ''' <summary>
    ''' Undoes StartTest in reverse order (test mode to 0, then system test disabled) and stops at
    ''' the first failed write.
    ''' </summary>
    Private Function EndTest() As Boolean

        If Not MyBase.SaveSettingValueToDevice("AnalysisView", "uiTestMode", "0", True, False) Then Return (False)

        If Not MyBase.SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "0", True, False) Then Return (False)

        Return (True)

    End Function
#End Region

End Class
