Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.ScreenObjectCollection
Imports Basler.Utilities
''' <summary>
''' Builds the sample interval list for the line frequency and derives trigger points and durations
''' from the user's settings.
''' </summary>
Public Class DataLogConfigController
    Inherits BaseSettingsController

#Region "Constants"

    Private Const SAMPLE_INTERVAL_FORMAT As String = "#,##0.000"
    Private Const FREQ_60 As String = "60"
    Private Const FREQ_50 As String = "50"
    ''' <summary>
    ''' Intervals are in milliseconds. UpdateDependentUserSettings divides by 1000 to get seconds.
    ''' </summary>
    Private Const SAMPLE_RATE_60 As Double = 4.166
    Private Const SAMPLE_RATE_50 As Double = 5.0
    Private Const MAX_TRIG_POINTS As Integer = 600

#End Region 'Constants

#Region "Member Variables"

    Private _currentSampleFreq As String

#End Region 'Member Variables

#Region "Event Handlers"

    ''' <remarks>Add the control rules.</remarks>
    Private Sub DataLogConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("DataLogEnabled", AddressOf ModeChanged)

        AddRule("PreTrigPoints", AddressOf UpdateDependentUserSettings)

        AddRule("SampleInterval", AddressOf UpdateDependentUserSettings)
    End Sub

    ''' <remarks>Depending on the sample frequency, reset the Sample Interval
    ''' combo box just before the Post Trigger combo box gets updated.</remarks>
    Private Sub DataLogConfigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The interval list depends on frequency, so it is rebuilt only when the frequency differs
        ' from the one it was built with. The field starts as Nothing, which differs from "50" or
        ' "60", so the first update always builds it.
        If _currentSampleFreq <> GetSampleFreq() Then
            ' The selected index is kept, so position n now reads n times the new interval.
            ResetComboBoxItems("SampleInterval", GetSelectedIndex("SampleInterval"), True)
        End If
        CustomizeParams()
    End Sub

#End Region 'Event Handlers

#Region "Method Overrides"

    ''' <summary>
    ''' Supplies the custom program data for the combo.
    ''' </summary>
    ''' <param name="ctl">Combo box control.</param>
    ''' <param name="workObject">The screen object item.</param>
    ''' <returns>The list of items for the combo.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GenerateCustomComboProgramData(ctl As Control, workObject As ScreenObjectItem) As String()

        Select Case ctl.Name
            Case "SampleInterval"
                ' Save the current sample frequency.
                _currentSampleFreq = GetSampleFreq()

                ' Get the sample rate.
                Dim sampIntvl As Double = GetSampleInterval()

                Const POINTS_PER_RECORD = 2500
                Dim timeslist(POINTS_PER_RECORD - 1) As String

                ' Create the list of sample interval and time (milliseconds only).
                For numpts = 1 To POINTS_PER_RECORD
                    ' Entry n is n × interval. At 60, entries 1 and 3 are "4.166" and "12.498". At
                    ' 50, entry 3 is "15.000".
                    timeslist(numpts - 1) = FormatUtils.Format(numpts * sampIntvl, SAMPLE_INTERVAL_FORMAT, "0")
                Next numpts

                Return timeslist
        End Select

        ' Only SampleInterval is built here. Any other combo gets this placeholder.
        Return New String() {"**ERROR**", Nothing}
    End Function

    ''' <summary>
    ''' Customizes the Post Trigger Parameters.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CustomizeParams()
        Try
            ' Outside test mode, ProgrammableDiagnostic1 to 6 are removed from all six parameter
            ' combos. Any error is swallowed.
            If Not App.ProgramData.InTestMode Then
                Dim comboBox As BaslerComboBoxAndLabel
                For idx As Int32 = 1 To 6
                    comboBox = DirectCast(AutoGenView.ControlTable("DataLogConfigParamsParam" & idx.ToString), BaslerComboBoxAndLabel)
                    For localIdx As Int32 = 1 To 6
                        comboBox.Items.Remove("ProgrammableDiagnostic" & localIdx.ToString)
                    Next
                Next
            End If
        Catch
            ' This is separate from the app itself, so ignore this error.
        End Try
    End Sub

    ''' <summary>
    ''' Handles enabling or disabling the controls based on the select Mode.
    ''' </summary>
    Private Sub ModeChanged()
        SetEnabledDependency("DataLogEnabled", 0, "PreTrigPoints", "PostTrigPoints", "PreTrigDuration", "PostTrigDuration", "TotalDuration", "SampleInterval", "DataLogConfigParams")

    End Sub

    ''' <summary>
    ''' Update dependent user settings.
    ''' </summary>
    ''' <remarks>Update the Post Trigger Points, Pre Trigger Duration,
    ''' Post Trigger Duration, and Total Duration based on the user settings.</remarks>
    Private Sub UpdateDependentUserSettings()

        ' Get the sample rate and divide it by 1000 to convert to seconds
        Dim preTrigPts As String = App.GetSettingValue("DataLogSettings.logselectPreTrigPts")
        Dim sampTime As String = App.GetSettingValue("DataLogSettings.logselectSampTime")
        Dim sampIntvl As Double = GetSampleInterval()
        ' Pre and post points always total 600. Pre 100 gives post 500.
        Dim postTrigPts As String = FormatUtils.Format(MAX_TRIG_POINTS - CType(preTrigPts, Integer), "#,##0", "0")
        ' Seconds = points × interval × sample time / 1000. Pre 100 at 60 with sample time 1 gives
        ' 0.4166, shown as "0.417".
        Dim preTrigDur As String = FormatUtils.Format(preTrigPts * (sampIntvl * CType(sampTime, Double)) / 1000, SAMPLE_INTERVAL_FORMAT, "0")
        Dim postTrigDur As String = FormatUtils.Format(postTrigPts * (sampIntvl * CType(sampTime, Double)) / 1000, SAMPLE_INTERVAL_FORMAT, "0")
        ' Sums the already rounded strings, so the total matches the shown values. For example,
        ' 0.417 + 2.083 = "2.500".
        Dim totalDur As String = FormatUtils.Format(CType(preTrigDur, Double) + CType(postTrigDur, Double), SAMPLE_INTERVAL_FORMAT, "0")

        ' Update the controls.
        AutoGenView.ControlTable("PostTrigPoints").Text = postTrigPts
        AutoGenView.ControlTable("PreTrigDuration").Text = preTrigDur
        AutoGenView.ControlTable("PostTrigDuration").Text = postTrigDur
        AutoGenView.ControlTable("TotalDuration").Text = totalDur

    End Sub

#End Region 'Method Overrides

#Region "Private Methods"

    ''' <summary>
    ''' Return the sample frequency based on the current selection.
    ''' </summary>
    ''' <returns>Sample frequency</returns>
    Private Function GetSampleFreq() As String
        ' Any value other than "50", including empty, is treated as 60.
        Return If(App.GetSettingValueByKey("500000000") = FREQ_50, FREQ_50, FREQ_60)
    End Function

    ''' <summary>
    ''' Return the sample rate based on the current selection.
    ''' </summary>
    ''' <returns>Sample rate</returns>
    Private Function GetSampleInterval() As Double
        Return If(GetSampleFreq() = FREQ_50, SAMPLE_RATE_50, SAMPLE_RATE_60)
    End Function

#End Region 'Private Methods

End Class

Public Class DataLogLevelTrigController
    Inherits BaseSettingsController

#Region "Event Handlers"

    Private Sub DataLogLevelTrigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' A non-zero value enables every control. Text that is not an integer throws.
        If CType(App.GetSettingValueByKey("401600000"), Integer) Then
            SetEnabledAllControls(True)
        Else
            SetEnabledAllControls(False)
        End If
    End Sub

#End Region 'Event Handlers

End Class

Public Class DataLogLogicTrigController
    Inherits BaseSettingsController

#Region "Event Handlers"

    Private Sub DataLogLogicTrigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If CType(App.GetSettingValueByKey("401600000"), Integer) Then
            SetEnabledAllControls(True)
        Else
            SetEnabledAllControls(False)
        End If
    End Sub

#End Region 'Event Handlers

End Class

Public Class DataLogModeTrigController
    Inherits BaseSettingsController

#Region "Event Handlers"

    Private Sub DataLogModeTrigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If CType(App.GetSettingValueByKey("401600000"), Integer) Then
            SetEnabledAllControls(True)
        Else
            SetEnabledAllControls(False)
        End If

        ' Every child is cast to BaslerComboBoxAndLabel, so any other control type in the group
        ' throws. All combos are set to the widest child's width so they line up.
        Dim groupControl = View.ControlTable("DataLogModeTrigGroup")
        Dim maxWidth As Integer

        For Each ctl As Control In groupControl.Controls
            maxWidth = Math.Max(ctl.Width, maxWidth)
        Next

        For Each ctl As Control In groupControl.Controls
            CType(ctl, BaslerComboBoxAndLabel).SetComboBoxWidth(maxWidth)
        Next

    End Sub

#End Region 'Event Handlers

End Class
