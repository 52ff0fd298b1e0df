' Drives the run-statistics editor dialog. Initialize must run first: it creates the view, fills
' its boxes from a RunStatistics value and applies device limits taken from IRunStats screen
' objects. The upload click converts the hour and minute boxes into minute totals and passes them,
' with the other box texts, to UploadRunStatsData. The Validating handlers turn an emptied numeric
' box into "0" before validating it.
Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Communications

Public Class MeterRunStatisticsEditorController
    Inherits BaseSettingsController

    '***********************Local member variables*******************************
    Private WithEvents _view As MeterRunStatisticsEditor
    Private _trans As New Transaction(False)
    Private _runsStatsApp As IRunStats

    ''' <summary>
    ''' Carries every statistic as display text. MeterRunStatisticsController fills it positionally,
    ''' so the constructor's parameter order (starts, maintenance hours, kWh, then engine, loaded
    ''' and unloaded hour and minute pairs) must stay aligned with that caller.
    ''' </summary>
    Public Structure RunStatistics
        Public NumberofStarts As String
        Public HoursTilMaintainence As String
        Public TotalKwh As String
        Public TotalEngineRunHr As String
        Public TotalEngineRunMin As String
        Public LoadedRunHr As String
        Public LoadedRunMin As String
        Public UnloadedRunHr As String
        Public UnloadedRunMin As String

        Public Sub New(ByVal numberofStarts As String, _
            ByVal hoursTilMaintainence As String, _
            ByVal totalKwh As String, _
            ByVal totalEngineRunHr As String, _
            ByVal totalEngineRunMin As String, _
            ByVal loadedRunHr As String, _
            ByVal loadedRunMin As String, _
            ByVal unloadedRunHr As String, _
            ByVal unloadedRunMin As String)

            Me.NumberofStarts = numberofStarts
            Me.HoursTilMaintainence = hoursTilMaintainence
            Me.TotalKwh = totalKwh
            Me.TotalEngineRunHr = totalEngineRunHr
            Me.TotalEngineRunMin = totalEngineRunMin
            Me.LoadedRunHr = loadedRunHr
            Me.LoadedRunMin = loadedRunMin
            Me.UnloadedRunHr = unloadedRunHr
            Me.UnloadedRunMin = unloadedRunMin

        End Sub

    End Structure

    ''' <summary>
    ''' App is set and the view is created and initialized before _view is cast from View. The
    ''' runStats values are written after UpdateViewControls, so they replace anything it put in the
    ''' same boxes.
    ''' </summary>
    Public Sub Initialize(ByVal app As IApplication, _
        ByVal runStats As RunStatistics)

        _runsStatsApp = CType(app, IRunStats)

        Me.App = app

        Me.View = New MeterRunStatisticsEditor
        Me.View.Initialize(Me)
        _view = CType(View, MeterRunStatisticsEditor)

        'Update UI to reflect latest device settings
        UpdateViewControls()

        _view.uiNumberOfStarts.Text = runStats.NumberofStarts
        _view.uiHrsTilMntnce.Text = runStats.HoursTilMaintainence
        ' The maintenance box is editable only when its text is numeric. The "0" passed by the
        ' statistics screen enables it; text such as "N/A" would disable it.
        If IsNumeric(runStats.HoursTilMaintainence) Then
            _view.uiHrsTilMntnce.Enabled = True
        Else
            _view.uiHrsTilMntnce.Enabled = False
        End If
        _view.uiTotalKwh.Text = runStats.TotalKwh
        _view.uiLoadedTimeHr.Text = runStats.LoadedRunHr
        _view.uiLoadedTimeMin.Text = runStats.LoadedRunMin
        _view.uiUnloadedTimeHr.Text = runStats.UnloadedRunHr
        _view.uiUnloadedTimeMin.Text = runStats.UnloadedRunMin

        ' Device limits are applied after the text is filled. The time limits come from the loaded
        ' and unloaded minute screen objects.
        SetupControl(_view.uiNumberOfStarts, _runsStatsApp.GetNumOfStartsScreenObject)
        SetupControl(_view.uiHrsTilMntnce, _runsStatsApp.GetHrsTilMaintenanceScreenObject)
        SetupControl(_view.uiTotalKwh, _runsStatsApp.GetTotalKwhScreenObject)
        SetupTimeControls(_view.uiLoadedTimeHr, _view.uiLoadedTimeMin, _runsStatsApp.GetLoadedMinsScreenObject)
        SetupTimeControls(_view.uiUnloadedTimeHr, _view.uiUnloadedTimeMin, _runsStatsApp.GetUnloadedMinsScreenObject)
    End Sub

    Private Sub UploadData_Click() Handles _view.UploadData_Click
        Try
            ' With the device disconnected, the user is warned and nothing is computed or
            ' uploaded.
            If Not App.IsConnected Then
                MessageBox.Show(MLString.ml_string(535, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If


            Dim trans As New ArrayList
            Dim genericDigitalList As New ArrayList
            Dim genericNumList As New ArrayList

            'Even though labelled as minutes, times are actually entered as "hours" and "minutes";
            'so we need to multiply the the entered hours by 60 to get the number of minutes
            Dim totalEngineRunMin As Integer = (CInt(CType(_view.uiLoadedTimeHr, TextBox).Text) * _
                                                                 60 + _
                                                                 CInt(CType(_view.uiLoadedTimeMin, TextBox).Text))
            ' Hours are multiplied by 60 and the minutes added, so 2 hours and 30 minutes becomes
            ' 150.
            Dim unloadRunTimeMin As Integer = (CInt(CType(_view.uiUnloadedTimeHr, TextBox).Text) * _
                                                                 60 + _
                                                                 CInt(CType(_view.uiUnloadedTimeMin, TextBox).Text))

            Dim hoursTilMaintenance As Integer = totalEngineRunMin + unloadRunTimeMin

            ' The two computed totals are passed as strings ahead of the three raw box texts. A
            ' non-numeric box makes CInt throw earlier, and the catch logs it with nothing
            ' uploaded.
            _runsStatsApp.UploadRunStatsData(CStr(totalEngineRunMin), CStr(hoursTilMaintenance), _
              _view.uiNumberOfStarts.Text, _view.uiTotalKwh.Text, _view.uiHrsTilMntnce.Text)

        Catch ex As Exception
            Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
        Finally
        End Try
    End Sub

    Private Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles _view.NumericTextBox_Validating
        ' Only an empty box is changed. It is set to "0" and revalidated with the same event args,
        ' so ValidateData can still cancel the focus change; non-empty text is left to the
        ' control.
        Dim control As NumericTextBox = CType(sender, NumericTextBox)
        If control.Text = "" Then
            control.Text = "0"
            control.ValidateData(e)
        End If
    End Sub

    Private Sub NumericTextBoxAndLabel_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles _view.NumericTextBoxAndLabel_Validating
        Dim control As NumericTextBoxAndLabel = CType(sender, NumericTextBoxAndLabel)
        If control.Text = "" Then
            control.Text = "0"
            control.ValidateData(e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the device maximum, minimum, increment and number format from the screen object's
    ''' ElementAttribute onto the control, and marks the control as backed by a valid object.
    ''' </summary>
    Private Sub SetupControl(ByRef numCtl As INumericControl, ByVal obj As ScreenObjectCollection.ScreenObjectItem)
        With obj.ElementAttribute
            numCtl.DeviceNumMax = .Maximum.ToString
            numCtl.DeviceNumMin = .Minimum.ToString
            numCtl.DeviceNumIncrement = .Increment.ToString
            numCtl.IsValidObject = True
            numCtl.DeviceFormat = .NumFormat
        End With
    End Sub

    Private Sub SetupTimeControls(ByRef hrNumCtl As INumericControl, ByRef minNumCtl As INumericControl, ByVal obj As ScreenObjectCollection.ScreenObjectItem)
        With obj.ElementAttribute
            ' Device limits are in minutes, and integer division converts them to whole hours, so
            ' a maximum of 1000 minutes allows 16 hours and a minimum of 59 allows 0.
            hrNumCtl.DeviceNumMax = (CInt(.Maximum) \ 60).ToString
            hrNumCtl.DeviceNumMin = (CInt(.Minimum) \ 60).ToString
            hrNumCtl.DeviceNumIncrement = "1"
            hrNumCtl.IsValidObject = True
            hrNumCtl.DeviceFormat = "#0"

            ' The minute box accepts 0 to 59 whatever the device limits are.
            minNumCtl.DeviceNumMax = "59"
            minNumCtl.DeviceNumMin = "0"
            minNumCtl.DeviceNumIncrement = "1"
            minNumCtl.IsValidObject = True
            minNumCtl.DeviceFormat = "#0"

        End With
    End Sub
End Class
