Imports System.Math
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary.Device
Imports System.Threading
Imports Basler.Utilities

Public Class FrequencyResponseController
    Inherits BaseSettingsController


    Public Event FreqRespStartMonitoring()
    Public Event FreqRespStopMonitoring()
    Public Event PlotEnabled()
    Public Event PlotDisabled()
    Public Event FreqRespClose()
    Public Event FreqRespTestEnded()

    Protected PrimaryUnitFormat As String = MLString.ml_string(7922, "Primary {0}") 'String format of the Primary unit string
    Protected PerUnitFormat As String = MLString.ml_string(7924, "Per Unit") 'String format of the PerUnit unit string.

    Private Const FRWORKERNAME As String = "FRTEST"
    Private _bodeMagnitude As New List(Of ZGphPoint)
    Private _bodePhase As New List(Of ZGphPoint)
    Private TestStatusThread As Thread
    Private _freqTestThread As Thread

    Private WithEvents _view As FrequencyResponseView
    Private WithEvents _bodePlotController As BodePlotController
    Private WithEvents _app As IApplication
    Private _freqDeviceData() As String
    Private _ratedApp As IRegulation
    Private _cboIsPerUnit As Boolean = False

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _app = app
        _ratedApp = app
        DisableUpdateTimer = True 'disable automatic screen update

        _view = DirectCast(View, FrequencyResponseView)
        _freqDeviceData = GetComboBoxDeviceData("uiAutoMaxFreq")

        _ratedApp = app

        InitPrimaryConversions()

        MyBase.Initialize(app, viewNameSuffix, viewText)

        InitializeMe()

        ' A non-empty PersistString means the Bode window was open before, so it is reopened.
        If Not String.IsNullOrEmpty(PersistString) Then
            ' reopen bode screen 
            ShowBodePlot()
        End If
        ' PersistString is cleared after use, so a later ShowBodePlot does not reapply the saved
        ' position and size.
        PersistString = String.Empty
        ViewActive = True

    End Sub

    Private Sub InitPrimaryConversions()

        'add the special display units to the zgauges
        'uiTestMagnitudeAuto and uiTestMagnitudeManual are convertable fields/
        AddSpecialDisplayUnit(_view.uiTestMagnitudeManual, MLString.ml_string(8261, "V"), AddressOf PrimaryMagnitudeConversion, "0.0", False)
        AddSpecialDisplayUnit(_view.uiTestMagnitudeAuto, MLString.ml_string(8261, "V"), AddressOf PrimaryMagnitudeConversion, "0.0", False)


    End Sub
    Private Sub InitializeMe()

        _view.uiStart.Enabled = IsResponseTestingAvailable()
        EvtModeChanged() 'show the correct options for auto/manual

        With _view
            IgnoredRefreshControls.Add(.uiResponseMag.Name)
            IgnoredRefreshControls.Add(.uiResponsePhase.Name)
            IgnoredRefreshControls.Add(.uiResponseFreq.Name)
        End With

        'set the combobox values to that of the intl versions
        'Val is flat run through both locations. uses decimals not commas
        UpdateComboBoxDataForIntl(_view.uiAutoMaxFreq)
        UpdateComboBoxDataForIntl(_view.uiAutoMinFreq)
        UpdateComboBoxDataForIntl(_view.uiTestFreqManual)

    End Sub

    Public Overrides Sub Destroy()

        _view = Nothing
        _bodePlotController = Nothing
        MyBase.Destroy()

    End Sub

#Region "Public Methods"

    Public Function IsPlotEnabled() As Boolean

        Return _view.uiRTMPlotOption.Checked

    End Function
    Public Function GetPersistString() As String

        If _bodePlotController Is Nothing Then
            GetPersistString = ""
        Else
            ' This produces "BODE,X,Y,H,W", which matches the segment ShowBodePlot reads back with
            ' indices 1 to 4.
            GetPersistString = String.Format("BODE,{0},{1},{2},{3}", _bodePlotController.View.Location.X, _
                                     _bodePlotController.View.Location.Y, _bodePlotController.View.Height, _bodePlotController.View.Width)
        End If

    End Function

    Public Function Isrunning() As Boolean

    End Function

    Public Overridable Function IsResponseTestingAvailable() As Boolean
        Try
            ' Both flags are read, because And does not short-circuit. Any exception from the
            ' connection is treated as testing unavailable.
            Return App.IsConnected And App.IsLiveMode
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function IsPerUnit() As Boolean

        Return CInt(App.GetSettingValue("ThresholdDisplayMode")) = 1

    End Function
    Private Function ToPrimaryFrequency(ByVal freq As Single) As Single

        If IsPerUnit() Then
            Return CSng(ConvertFrequency(freq.ToString, False))
        Else
            Return freq
        End If

    End Function
    Private Sub UpdateComboBoxForPerUnit(ByVal cbo As BaslerComboBoxAndLabel)

        Dim c As BaslerComboBoxAndLabel = cbo
        Dim si As Integer = cbo.SelectedIndex

        'if cbo change and Current property are diff return
        If Not (_cboIsPerUnit And IsPerUnit()) AndAlso Not (Not _cboIsPerUnit And Not IsPerUnit()) Then

            For c_Index As Integer = 0 To c.Items.Count - 1

                c.Items(c_Index) = ConvertFrequency(c.Items(c_Index).ToString, IsPerUnit)

            Next

        End If


    End Sub
    Private Function ConvertFrequency(ByVal val As String, ByVal ToPerUnit As Boolean) As String

        Dim RatedFrequency As Double = _ratedApp.GetNominalFrequency()

        Dim UnitFormatString As String = "{0:0.00}"

        'per unit has 4 decimal places
        If ToPerUnit Then
            UnitFormatString = "{0:0.0000}"
        End If

        Return String.Format(UnitFormatString, SettingDisplayFunctions.PerUnitConversion_PrimaryBase(CDbl(val), RatedFrequency, ToPerUnit))

    End Function

    ''' <summary>
    ''' Handles a ZGauge special display unit for the magnitude.
    ''' </summary>
    Private Function PrimaryMagnitudeConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim ratedVoltage = _ratedApp.GetRatedVoltage(IRegulation.RatingType.Generator)
        Return SettingDisplayFunctions.PrimaryConversion_PerUnitBase(e.Value, ratedVoltage, e.Undo)
    End Function

    ''' <summary>
    ''' Converts the results magnitude from per unit to primary unit.
    ''' </summary>
    Private Function PrimaryMagnitudeConversionResults(value As Double) As Double
        ' Values are converted only in per-unit display mode. Otherwise they pass through
        ' unchanged.
        If IsPerUnit() Then
            Dim ratedVoltage = _ratedApp.GetRatedVoltage(IRegulation.RatingType.Generator)
            Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(value, ratedVoltage, True)
        Else
            Return value
        End If
    End Function

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        ' Mode 0 shows primary units and uses the special display unit. Any other mode shows per
        ' unit. IsPerUnit, in contrast, is true only for mode 1.
        If CInt(App.GetSettingValue("ThresholdDisplayMode")) = 0 Then
            ctl.UnitFormat = PrimaryUnitFormat
            Return True
        Else
            ctl.UnitFormat = PerUnitFormat
            Return False
        End If
    End Function

    Private Sub UpdateComboBoxDataForIntl(ByVal uiCbo As BaslerComboBoxAndLabel)

        For i As Integer = 0 To uiCbo.Items.Count - 1

            Dim val As Double

            ' Items are parsed with invariant culture and written back in the current culture. For
            ' example, "0.5" shows as "0,5" where the comma is the decimal separator. Items that
            ' fail to parse are kept as they are.
            If Double.TryParse(uiCbo.Items(i).ToString, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, val) Then

                uiCbo.Items(i) = val.ToString("g")

            End If

        Next

    End Sub

    Private Function IsAutoMode() As Boolean

        ' Only index 1 counts as auto here. GetMode treats any index other than 0 as Auto.
        Return _view.uiFRMode.SelectedIndex = 1

    End Function

    Private Sub EnableControls(ByVal enable As Boolean)

        _view.uiTestMagnitudeAuto.Enabled = enable
        _view.uiTestMagnitudeManual.Enabled = enable
        _view.uiTestDelayManual.Enabled = enable
        _view.uiFRMode.Enabled = enable
        _view.uiSignalLocation.Enabled = enable
        _view.uiInputSignal.Enabled = enable
        _view.uiOutputSignal.Enabled = enable
        _view.uiTestFreqManual.Enabled = enable
        _view.uiAutoMaxFreq.Enabled = enable
        _view.uiAutoMinFreq.Enabled = enable
        _view.uiTestMagnitudeManual.Enabled = enable

    End Sub

    Private Sub DynamicallyUpdateComoboBox( _
       ByVal deviceData() As String, _
       ByVal progData() As String, _
       ByVal startIdx As Integer, _
       ByVal cbo As IComboBox)

        Dim vu As FrequencyResponseView = _view

        ' With no selection (-1), the combo is left as it is.
        If startIdx <> -1 Then

            Dim originalText As String = cbo.Text

            Dim d As New List(Of String)
            Dim p As New List(Of String)

            ' This copies items 0 through startIdx inclusive. deviceData and progData must each
            ' hold at least startIdx + 1 entries.
            For i As Integer = 0 To startIdx
                d.Add(deviceData(i))
                p.Add(progData(i))
            Next

            Dim s2 As String = String.Join(",", d.ToArray)
            cbo.Tag = s2

            cbo.OldState = -1 'need this to get around a bug in the BaslerComboBox. or updating the combo to be more generilized. 
            '-1 so we can update to the same item if the oldstate was the same

            cbo.Items.Clear()
            For Each item As String In p
                cbo.Items.Add(item)
            Next


            ' If the combo has data then re-add it
            If originalText <> "" Then

                Dim i As Integer = 0
                Dim foundItem As Boolean = False
                For Each item As Object In cbo.Items
                    If CStr(item).Trim = originalText.Trim Then
                        cbo.SelectedIndex = i
                        foundItem = True
                        Exit For
                    End If
                    i += 1
                Next

                ' If the earlier text is no longer in the shortened list, the last remaining item
                ' is chosen.
                If Not foundItem Then
                    cbo.SelectedIndex = p.Count - 1
                End If

            Else
                cbo.SelectedIndex = p.Count - 1

            End If

        End If


    End Sub

    Private Function GetMode() As FrequencyTestMode

        Return CType(IIf(_view.uiFRMode.SelectedIndex = 0, FrequencyTestMode.Manual, FrequencyTestMode.Auto), FrequencyTestMode)

    End Function
    Private Enum FRStateType
        Inactive
        Started
        StoppingNormal
        StopRequested
    End Enum
    Private Enum FrequencyTestMode
        Manual
        Auto
        None = -1
    End Enum

    Private _FRState As FRStateType
    Private _freqTests As IList
    Private _testFrequency As String = String.Empty
    Private _CloseRequested As Boolean
#End Region

    Private Sub CloseForm_Handler(ByVal e As System.ComponentModel.CancelEventArgs) Handles _view.CloseForm

        ' While a test is active, the close is cancelled and only flagged. TestEnded_Handler
        ' closes the view after the worker finishes.
        If _FRState <> FRStateType.Inactive Then

            'only handle one close request at at time if something is already pending

            e.Cancel = True

            _CloseRequested = True

            TerminateFRTest()

        Else

            e.Cancel = False

            If _bodePlotController IsNot Nothing Then
                _bodePlotController.View.Close()
            End If

            RaiseEvent FreqRespClose()
        End If

    End Sub

    Private Sub TestEnded_Handler() Handles Me.FreqRespTestEnded

        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf TestEnded_Handler))
        Else
            ' The state is reset on the UI thread. This happens only after the cleanup in
            ' DoFreqResponseTest has run.
            _FRState = FRStateType.Inactive 'clear the state varible so start can be clicked again.

            If _CloseRequested Then

                _CloseRequested = False

                _view.Close()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Only a running test can move to StopRequested. Inactive and already-stopping states are left
    ''' unchanged.
    ''' </summary>
    Private Sub TerminateFRTest()

        If _FRState = FRStateType.Started Then
            _FRState = FRStateType.StopRequested
        End If

    End Sub

#Region "Event Handlers"
    Private Sub EvtInitStartMonitoring() Handles _view.InitStartMonitoring

        '
        ' Pretty UI: Clear the data from the previous measurement.
        '
        _view.uiResponseMag.DeviceData = "0"
        _view.uiResponsePhase.DeviceData = "0"
        _view.uiResponseFreq.DeviceData = "0"
        ' The Bode data is cleared at every start, so the plot shows only the current run.
        ClearBodePlot()


    End Sub

    Private Sub EvtStartMonitoring() Handles _view.StartMonitoring

        If Not View.ValidateChildren Then               'If children do not validate then return
            ' On failed validation, the start/stop screen state is restored before returning.
            EndFrequencyResponseScreenUpdate() 'show the response options again because they dissapear when the test style is changed
            Exit Sub
        End If

        StartFreqResponse()

    End Sub

    Private Sub EvtStopMonitoring() Handles _view.StopMonitoring
        TerminateFRTest()
    End Sub

    Private Sub EvtPlotEnabled() Handles _view.PlotEnabled

        RaiseEvent PlotEnabled()

    End Sub

    Private Sub EvtPlotDisabled() Handles _view.PlotDisabled

        RaiseEvent PlotDisabled()

    End Sub

    Private Sub EvtShowBodePlot() Handles _view.ShowBodePlot

        ShowBodePlot()

    End Sub

    Private Sub EvtModeChanged() Handles _view.ModeChanged

        If IsModeAuto() Then
            _view.ShowAutoOptions()
        Else
            _view.ShowManualOptions()
        End If
    End Sub

    Private Sub EvtValidateFreqSelection(ByVal sender As Object, ByVal e As EventArgs) Handles _view.AutoMaxFreqChange

        'create an array of the current items in the list
        Dim p As New List(Of String)

        For Each str As String In _view.uiAutoMaxFreq.Items
            p.Add(str)
        Next


        DynamicallyUpdateComoboBox(_freqDeviceData, p.ToArray, _view.uiAutoMaxFreq.SelectedIndex, _view.uiAutoMinFreq)

    End Sub

#End Region

#Region "App Connection Events"
    Private Sub AnalysisViewController_AppConnectionCreated() Handles MyBase.AppConnectionCreated

        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionCreated))

            Exit Sub
        End If

        _view.uiStart.Enabled = True

    End Sub

    Private Sub AnalysisViewController_AppConnectionDestroyed() Handles MyBase.AppConnectionDestroyed

        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionDestroyed))

            Exit Sub
        End If
        
        ' Losing the connection requests a stop. The worker then finishes its cleanup and ends the
        ' test.
        TerminateFRTest()

        _view.uiStart.Enabled = False

    End Sub

#End Region

    Private Sub StartFreqResponse()

        EnableControls(False)        'used to disable the test start button

        _view.uiStart.Enabled = False
        _view.uiExit.Enabled = False
        _view.SetScreenToStop()
        RaiseEvent FreqRespStartMonitoring()


        'Create a list with a collection of all the frequencies to be tested
        _freqTests = New List(Of String)

        If IsAutoMode() Then
            'if auto add the range of frequencies
            For i As Integer = _view.uiAutoMaxFreq.SelectedIndex To _view.uiAutoMinFreq.SelectedIndex Step -1
                _freqTests.Add(_view.uiAutoMaxFreq.Items(i).ToString)
            Next

        Else
            'manual test mode only test one frequency
            _freqTests.Add(_view.uiTestFreqManual.SelectedItem)

        End If

        _freqTestThread = New Thread(AddressOf DoFreqResponseTest)
        _freqTestThread.Start()

    End Sub

    Private Sub UpdateTestInfo()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf UpdateTestInfo))
        Else
            _view.uiTestFreq.BackColor = Color.GreenYellow 'Highlight the current test frequency
            _view.ShowTestFreq()
            ' _testFrequency is set by the worker before this synchronous Invoke, so the displayed
            ' value matches the frequency under test.
            _view.uiTestFreq.Text = _testFrequency
        End If

    End Sub

    Public Sub DoFreqResponseTest()

        Try


            For i As Integer = 0 To _freqTests.Count - 1

                'Create a thread to look for the user to press the abort button
                'create a new thread for each test
                TestStatusThread = New Thread(AddressOf UntilFrequencyTestDone)

                _testFrequency = _freqTests(i).ToString
                If Not StartTest(CSng(_testFrequency)) Then
                    Exit For
                End If
                UpdateTestInfo() 'Show the user which frequency is currently being tested in the gage.

                TestStatusThread.Start()
                ' Frequencies run one at a time. The stop flag is checked only after the current
                ' frequency's polling thread ends.
                TestStatusThread.Join() 'wait until the test is coplete before starting the next one

                If _FRState = FRStateType.StopRequested Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            Log.Error(ex)
        Finally

            SendDeviceEndTest()
            EndFrequencyResponseScreenUpdate()

            RaiseEvent FreqRespTestEnded()

        End Try

    End Sub

    Public Function StartTest(ByVal freq As Single) As Boolean

        'Initialise the device to measure the specified frequency.

        If _FRState <> FRStateType.StopRequested Then
            _FRState = FRStateType.Started
        End If

        Dim tempFreq As String = CStr(freq)

        If Not SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "0", True, False) Then
            Return False
        End If

        'Give the device a chance to digest the last command to disable frequency response before it gets the next. Otherwise it might
        'disable the next test as well.
        'This value can be reduced if sigle responses speed up
        Thread.Sleep(500)

        If Not SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "1", True, False) Then
            Return False
        End If

        ' The frequency is written before the test mode is set to 3.
        If Not SaveSettingValueToDevice("uiTestFreq", tempFreq, True, False) Then
            Return False
        End If

        'Ensure that the test mode is set to manual Freq. Resp.
        If Not SaveSettingValueToDevice("AnalysisView", "uiTestMode", "3", True, False) Then
            Return False
        End If

        Return True


    End Function

    ''' <summary>
    ''' sleeps until the freqtest thread completes
    ''' </summary>

    Public Sub UntilFrequencyTestDone()
        Try
            ' The loop polls the device every 250 ms. It leaves only by aborting its own thread,
            ' which the ThreadAbortException catch below absorbs.
            While True

                'Now check the device for status, and wait for the "All Finished" responce. This procedure didn't work at all
                'using the original query structure, so now we just check for and wait for the possible responses sequentially until
                'we see one of "all finished".

                If _FRState = FRStateType.StopRequested Then
                    System.Threading.Thread.CurrentThread.Abort()
                End If

                Dim tmp = GetSettingValueFromDevice("FreqRespCalMagAndPhaseReady", True)

                Dim lValue As Integer = 0

                If Integer.TryParse(tmp, lValue) AndAlso lValue = 1 Then

                    ' FreqTestDone runs on the UI thread through Invoke, so the results are stored
                    ' before this thread aborts and Join returns.
                    FreqTestDone()
                    System.Threading.Thread.CurrentThread.Abort()

                End If

                System.Threading.Thread.Sleep(250)

            End While
        Catch aborted As ThreadAbortException

            'An expected exception that is thrown when the thread is aborted.

        Catch ex As Exception
            Log.Error(ex)

        End Try
    End Sub

    Private Sub FreqTestDone()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf FreqTestDone))

            Exit Sub
        End If

        With _view
            Dim ph As Single = GetPhase(False)
            Dim mag As Single = GetMagnitude(False)
            ' The frequency comes from the text that UpdateTestInfo put in uiTestFreq. It is
            ' parsed in the current culture, the same form the combos were rewritten to.
            Dim f As Single = CSng(.uiTestFreq.Text)

            'Save the results in IxsaTro so that the next time they come back to the screen they can see the last results.
            .uiResponsePhase.DeviceData = ph.ToString
            .uiResponseMag.DeviceData = mag.ToString
            .uiResponseFreq.DeviceData = f.ToString


            'and add the data to the Bode plot.
            AddToBodePlot(f, mag, ph)

            .FormatResults(False)
            ' The device is taken out of test mode after every frequency. StartTest re-enables it
            ' for the next one.
            SendDeviceEndTest()
        End With


    End Sub
    Private Sub EndFrequencyResponseScreenUpdate()


        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf EndFrequencyResponseScreenUpdate))

            Exit Sub
        End If

        _view.HideTestFreq()
        _view.SetScreenToStart()
        EnableControls(True)

        _view.UnFormatResults()

    End Sub
    Public Sub SendDeviceEndTest()

        SaveSettingValueToDevice("AnalysisView", "uiTestMode", "0", True, False)
        SaveSettingValueToDevice("AnalysisView", "uiSysTestEnable", "0", True, False)

    End Sub
    Public Function GetMagnitude(Optional ByVal Simulate As Boolean = False) As Single

        If Simulate Then
            Return New Random(Now.Millisecond).Next(1, 200)

        Else
            Dim magTot As Single = 0.0

            For i As Integer = 1 To 10

                Dim data As String = GetSettingValueFromDevice(String.Format("FreqRespCalMag{0}", i), True)

                If data.Trim() <> String.Empty Then

                    magTot += CSng(data)
                End If
            Next

            ' The divisor is always 10, so blank readings count as zero. Nine readings of 1.0 and
            ' one blank give 0.9. A non-blank, non-numeric reading makes CSng throw.
            Return (magTot / 10)
        End If


    End Function

    Public Function GetPhase(Optional ByVal Simulate As Boolean = False) As Single

        If Simulate Then
            Return New Random(Now.Millisecond + Now.Second).Next(1, 180)

        Else
            Dim phaseTot As Single = 0.0
            Dim phasecount As Integer = 0
            Dim NumOfTests As Integer = 10
            Dim phaseData(NumOfTests - 1) As String

            For i As Integer = 0 To NumOfTests - 1

                phaseData(i) = GetSettingValueFromDevice(String.Format("FreqRespCalPhase{0}", i + 1), True).Trim()

                'check <> -180 and 180 for phase discontinuity
                If IsNumeric(phaseData(i)) AndAlso ((CDbl(phaseData(i)) < -160.0#) Or (CDbl(phaseData(i)) > 160.0#)) Then
                    phasecount = phasecount + 1
                End If
            Next

            ' Non-numeric readings add nothing to the total, but the divisor below stays
            ' NumOfTests (10).
            For i As Integer = 0 To NumOfTests - 1
                If IsNumeric(phaseData(i)) Then
                    'CalcData contains phase, therefore add it to running total.
                    phaseTot += CSng(phaseData(i))

                    'We have a phase discontinuity, i,e, both 170 and 180 are phase values.
                    'This can cause the simple aveage to be positive when it shold be negative. This
                    ' can only happen when the raw data is > 0.
                    If (phasecount = 10) And (CSng(phaseData(i)) > 0) Then
                        phaseTot -= 360
                    End If
                End If
            Next

            'Get average
            phaseTot /= NumOfTests

            'Only display -ve phases.
            If phaseTot > 0 Then
                phaseTot -= 360
            End If
            Return phaseTot
        End If


    End Function

    Private Function IsModeAuto() As Boolean

        Return GetMode() = FrequencyTestMode.Auto

    End Function

    Private Sub ShowBodePlot()

        ' Only one Bode window exists at a time. BodePlotClosed clears the controller so a later
        ' call opens a new one.
        If _bodePlotController Is Nothing Then
            Dim v As New BodePlotView()
            _bodePlotController = New BodePlotController()
            With _bodePlotController
                .PhaseData = _bodePhase
                .MagnitudeData = _bodeMagnitude

                .Init(v)

                v.Show()
            End With
            If Not String.IsNullOrEmpty(PersistString) Then
                ' Set the size and location of the form to the persisted values stored in 
                ' 'screenString'. PersistString looks like:
                ' SCREENNAME1;X1,Y1,H1,W1;DWNAME,X,Y,H,W;SCREENNAME2;X2,Y2,H2,W2;DWNAME,X,Y,H,W
                Dim persVals = PersistString.Split(";"c)(2).Split(","c)
                ' Set the screen x and y coordinates.
                v.Location = New Point(Convert.ToInt32(persVals(1)), Convert.ToInt32(persVals(2)))
                ' Set the screen height and width.
                v.Height = Convert.ToInt32(persVals(3))
                v.Width = Convert.ToInt32(persVals(4))
            End If

        End If

    End Sub
    Private Sub AddToBodePlot(ByVal freq As Single, ByVal mag As Single, ByVal phase As Single)

        _bodeMagnitude.Add(New ZGphPoint(freq, mag))
        _bodePhase.Add(New ZGphPoint(freq, phase))

    End Sub

    Private Sub ClearBodePlot()

        _bodeMagnitude.Clear()
        _bodePhase.Clear()

    End Sub

    Private Sub BodePlotClosed() Handles _bodePlotController.BodePlotClosed

        _bodePlotController = Nothing

    End Sub

End Class
