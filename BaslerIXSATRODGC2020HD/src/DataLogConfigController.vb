Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

''' <summary>
''' Data log setup screen. Post-trigger points and the three durations are not edited directly; they
''' are recomputed from pre-trigger points and sample interval.
''' </summary>
Public Class DataLogConfigController
    Inherits BaseSettingsController
    Private Const SAMPLE_INTERVAL_FORMAT = "N0"
    Private Const SAMPLE_RATE_MS = 1
    ''' <summary>
    ''' Pre-trigger and post-trigger points always add up to this total.
    ''' </summary>
    Private Const MAX_TRIG_POINTS = 1200

    Private ReadOnly _paramCtls As String()

    Public Sub New()
        MyBase.New()
        _paramCtls = {"DataLogConfigParamsParam1", "DataLogConfigParamsParam2", "DataLogConfigParamsParam3", "DataLogConfigParamsParam4", "DataLogConfigParamsParam5",
            "DataLogConfigParamsParam6"}
    End Sub

    Private Sub DataLogConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("DataLogEnabled", AddressOf ModeChanged)

        'Some dynamic user settings need to be handled for updating dependent values here
        AddRule("PreTrigPoints", AddressOf UpdateDependentUserSettings)
        AddRule("SampleInterval", AddressOf UpdateDependentUserSettings)

    End Sub

    ''' <summary>
    ''' Updates View controls after the controller has been passed values from another source 
    ''' (i.e. MainMDIViewController and BeSTNode)
    ''' </summary>
    ''' <param name="initializedState"></param>
    ''' <remarks></remarks>
    Private Sub DataLogConfigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Call CheckAnalogParameter()
    End Sub

    ''' <summary>
    ''' Default Sample Interval combo box
    ''' </summary>
    ''' <param name="ctl">Combo box control</param>
    ''' <param name="workObject">Screen object collection item used for table lookup and data</param>
    ''' <returns>Returns a custom list of sample interval values for the "SampleInterval" combo box</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GenerateCustomComboProgramData(ctl As Control, ByVal workObject As ScreenObjectCollection.ScreenObjectItem) As String()

        Dim defaultRet As String()

        Select Case ctl.Name
            Case "SampleInterval"
                ' Entry i-1 holds i * SAMPLE_RATE_MS, so at a 1 ms step the list runs 1 to 2500.
                ' The array size must match the loop count.
                Dim list(2499) As String
                For i = 1 To 2500
                    list(i - 1) = FormatUtils.Format(i * SAMPLE_RATE_MS, SAMPLE_INTERVAL_FORMAT, "0")
                Next
                defaultRet = list

            Case Else
                ' Any other combo name gets this placeholder list.
                defaultRet = {"**ERROR**", Nothing}
        End Select

        Return defaultRet

    End Function

    Private Sub CheckAnalogParameter()
        For Each ctlName As String In _paramCtls
            Dim checkValue As String = GetSettingValueFromMemory(ctlName)

            ' A stored value missing from the device's combo data (matched as ",value") is reset
            ' to the first entry and saved as "0".
            If Not App.GetScreenObject(View.Name, ctlName, View.ViewNameSuffix).RawComboDeviceData.Contains(String.Format(",{0}", checkValue)) Then
                Dim ctl As Control = Nothing
                ' Names not in the control table are skipped and keep their stored value.
                If View.ControlTable.TryGetValue(ctlName, ctl) Then
                    CType(ctl, CustomControls.IComboBox).SelectedIndex = 0
                    SetValue(ctlName, 0.ToString, True, False)
                End If
            End If
        Next
    End Sub

    Private Sub ModeChanged()
        SetEnabledDependency("DataLogEnabled", 0, {"PreTrigPoints", "PostTrigPoints", "PreTrigDuration", "PostTrigDuration", "TotalDuration", "SampleInterval", "DataLogConfigParams"})
    End Sub

    Private Sub UpdateDependentUserSettings()
        ' Both settings must hold numeric text, because CInt and CDbl throw otherwise.
        Dim preTrigDuration As String = App.GetSettingValue("DataLogSettings.logselectPreTrigPts")
        Dim sampletime As String = App.GetSettingValue("DataLogSettings.logselectSampTime")
        'Sample number
        Dim sampleNum As Double = 1

        'Convert pre trig frames into points
        Dim postTrigPts As String = FormatUtils.Format(MAX_TRIG_POINTS - CInt(preTrigDuration), "#,##0", "0")

        'Calculate the pre/post trig duration
        Dim preTrigTimeVar As String = FormatUtils.Format(CDbl(preTrigDuration) * (sampleNum * CDbl(sampletime)) / 1000, "#,##0.000", "0")
        ' Durations are points times the sample time in ms, divided by 1000 to give seconds. For
        ' example, 200 pre points at 10 ms give 1,000 post points, 2.000 s pre and 10.000 s post.
        Dim postTrigTimeVar As String = FormatUtils.Format(CDbl(postTrigPts) * (sampleNum * CDbl(sampletime)) / 1000, "#,##0.000", "0")
        ' The total sums the already rounded durations, so 2.000 + 10.000 gives 12.000.
        Dim totalTrigTime As String = FormatUtils.Format(CDbl(preTrigTimeVar) + CDbl(postTrigTimeVar), "#,##0.000", "0")

        'Settings that need to be updated manually
        AutoGenView.ControlTable("PostTrigPoints").Text = postTrigPts
        AutoGenView.ControlTable("PreTrigDuration").Text = preTrigTimeVar
        AutoGenView.ControlTable("PostTrigDuration").Text = postTrigTimeVar
        AutoGenView.ControlTable("TotalDuration").Text = totalTrigTime
    End Sub

End Class
