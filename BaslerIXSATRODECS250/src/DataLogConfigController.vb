' Sets up the data log configuration screen. A device setting picks a sample interval: 5.0 ms when
' it reads "50", otherwise 4.166 ms. That interval fills the SampleInterval combo with 2500
' multiples. Changes to pre-trigger points or the interval recompute the post-trigger count and
' the pre, post and total durations. _currentSampleFreq holds the frequency used when the combo
' list was last built, so each controls update can rebuild a stale list. Outside test mode, each
' update also strips ProgrammableDiagnostic1 to 6 from the six parameter combos.
Imports Basler.IXSATRO.ScreenLibrary.IoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports System
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.ScreenLibrary.IoGenLibrary.Commands
Imports Basler.Utilities

Public Class DataLogConfigController
    Inherits BaseSettingsController

#Region "Member Variables"

    'Constants
    Private Const SAMPLE_INTERVAL_FORMAT = "#,##0.000"
    Private Const FREQ_60 = "60"
    Private Const FREQ_50 = "50"
    ''' <summary>
    ''' Milliseconds per sample at 60 Hz; the 50 Hz value below is 5.0 ms.
    ''' </summary>
    Private Const SAMPLE_RATE_60 = 4.166 'ms
    Private Const SAMPLE_RATE_50 = 5.0   'ms
    ''' <summary>
    ''' Pre- and post-trigger points always add up to this total, so post = 1200 - pre.
    ''' </summary>
    Private Const MAX_TRIG_POINTS As Integer = 1200

    ''' <summary>
    ''' Set only in GenerateCustomComboProgramData and compared on every ControlsUpdated to spot a
    ''' frequency change.
    ''' </summary>
    Private _currentSampleFreq As String

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub DataLogConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded


        AddRule("DataLogEnabled", AddressOf ModeChanged)
        AddRule("PreTrigPoints", AddressOf UpdateDependentUserSettings)
        AddRule("SampleInterval", AddressOf UpdateDependentUserSettings)
    End Sub

    private sub DataLogConfigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' A changed frequency leaves the item texts built for the old interval, so the list is
        ' rebuilt, passing the currently selected index.
        If _currentSampleFreq <> GetSampleFreq() Then
            ResetComboBoxItems("SampleInterval", GetSelectedIndex("SampleInterval"), True)
        End If

        CustomizeParams()
    End sub

    ''' <summary>
    ''' Only SampleInterval gets a generated list, where item ii-1 holds ii times the interval; at
    ''' 60 Hz that gives "4.166", "8.332" … up to "10,415.000" for item 2499, and at 50 Hz the last
    ''' item is "12,500.000".
    ''' </summary>
    Protected Overrides Function GenerateCustomComboProgramData(ctl As Control, workObject As ScreenObjectCollection.ScreenObjectItem) As String()
        If ctl.Name = "SampleInterval" Then
            ' Recorded here so ControlsUpdated can tell when this list no longer matches the
            ' device frequency.
            _currentSampleFreq = GetSampleFreq()
            Dim sampleInterval = GetSampleInterval()
            Dim list As String() = New String(2499) {}
            For ii As Integer = 1 To 2500
                list(ii - 1) = FormatUtils.Format(ii * sampleInterval, SAMPLE_INTERVAL_FORMAT, "0")
            Next
            Return list
        End If

        ' Any other control gets a placeholder "**ERROR**" entry.
        Return New String() {"**ERROR**", Nothing}
    End Function

    Private Sub CustomizeParams()

        ' A missing control or failed cast is swallowed, and it ends the remaining removals for
        ' this pass.
        Try
            ' In test mode the diagnostic parameters stay selectable.
            If Not App.ProgramData.InTestMode Then
                Dim Paramslist As BaslerComboBoxAndLabel
                For ii As Integer = 1 To 6
                    Paramslist = CType(AutoGenView.ControlTable("DataLogConfigParamsParam" & ii.ToString), BaslerComboBoxAndLabel)

                    For jj As Integer = 1 To 6

                        Paramslist.Items.Remove("ProgrammableDiagnostic" & jj.ToString)
                    Next

                Next
            End If

        Catch
        End Try


    End Sub

    Private Sub ModeChanged()

        SetEnabledDependency("DataLogEnabled", 0, _
                              "PreTrigPoints", _
                              "PostTrigPoints", _
                              "PreTrigDuration", _
                              "PostTrigDuration", _
                              "TotalDuration", _
                              "SampleInterval", _
                              "DataLogConfigParams")

    End Sub

    ''' <summary>
    ''' Example: pre = 600, logselectSampTime = 2, 60 Hz. Post is 1200 - 600 = 600. Each duration is
    ''' 600 × 4.166 × 2 / 1000 = 4.9992, shown as "4.999", so the total is "9.998".
    ''' </summary>
    Private Sub UpdateDependentUserSettings()
        ' Get Post and Pre trig points and sample time (ms) from the Generic structure
        Dim preTrigPoints As String = App.GetSettingValue("DataLogSettings.logselectPreTrigPts")
        Dim postTrigPoints As String
        Dim sampleTime As String = App.GetSettingValue("DataLogSettings.logselectSampTime")

        Dim sampleInterval As Double = GetSampleInterval()

        postTrigPoints = FormatUtils.Format(MAX_TRIG_POINTS - CInt(preTrigPoints), "#,##0", "0")

        'Get the Pre, Post and Total duration in seconds, rounded to three decimal places
        Dim preTrigDuration As String = FormatUtils.Format(CDbl(preTrigPoints) * (sampleInterval * CDbl(sampleTime)) / 1000,
                                                       SAMPLE_INTERVAL_FORMAT, "0")
        Dim postTrigDuration As String = FormatUtils.Format(CDbl(postTrigPoints) * (sampleInterval * CDbl(sampleTime)) / 1000,
                                                        SAMPLE_INTERVAL_FORMAT, "0")
        ' The total adds the already-rounded pre and post strings parsed back to numbers, so it
        ' matches the two labels shown.
        Dim totalDuration As String = FormatUtils.Format(CDbl(preTrigDuration) + CDbl(postTrigDuration),
                                                         SAMPLE_INTERVAL_FORMAT, "0")

        'Update labels
        AutoGenView.ControlTable("PostTrigPoints").Text = postTrigPoints
        AutoGenView.ControlTable("PreTrigDuration").Text = preTrigDuration
        AutoGenView.ControlTable("PostTrigDuration").Text = postTrigDuration
        AutoGenView.ControlTable("TotalDuration").Text = totalDuration
    End Sub

    Private Function GetSampleFreq() As String
        Dim freq As String 'Hz

        ' Only a value equal to "50" selects 50 Hz; any other value, including empty, falls back
        ' to 60 Hz.
        If App.GetSettingValueByKey("500000000") = Freq_50 Then
            freq = Freq_50
        Else
            freq = Freq_60
        End If
        Return freq
    End Function

    Private Function GetSampleInterval() As Double 'msec
        If GetSampleFreq() = Freq_50 Then
            Return SAMPLE_RATE_50
        Else
            Return SAMPLE_RATE_60
        End If
    End Function

#End Region

End Class
