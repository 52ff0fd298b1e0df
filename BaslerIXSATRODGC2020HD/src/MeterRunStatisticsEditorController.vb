' Loads a RunStatistics set of device strings into an editor view, limits each numeric box to a
' range starting at 0, and uploads the edited values back to the connected device. The public
' Initialize stores the statistics and the plugin before passing on to the base initialization,
' and the protected Initialize override reads both to fill the view. ControlValidated and
' ViewOnLoad both route through CheckEngineHours, which locks a minutes box at 0 while its hours
' box is at its maximum. uiUploadData_Click reads the view, turns hours plus minutes into total
' minutes, and sends values paired with setting names by list position while real-time polling is
' paused.
Imports System.Globalization
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterRunStatisticsEditorController
    Inherits BaseSettingsController

#Region "Member Variables"
    ''' <summary>
    ''' Set by the public Initialize; used for the device date format in the view setup.
    ''' </summary>
    Private _plugin As IDGC2020HD
    ''' <summary>
    ''' Values shown when the view is filled; edits go to the view controls, not back into this
    ''' structure.
    ''' </summary>
    Private _runStats As RunStatistics
    ''' <summary>
    ''' Assigned from Me.View in the Initialize override; every later handler goes through it.
    ''' </summary>
    Private _view As MeterRunStatisticsEditor

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Must run before the base initialization so that _runStats and _plugin are ready when the
    ''' Initialize override reads them.
    ''' </summary>
    Public Overloads Sub Initialize(ByVal app As IApplication, ByVal runStats As RunStatistics)

        _runStats = runStats
        Dim ViewText As String = MLString.ml_string(439, "Cumulative Run Statistics")
        _plugin = TryCast(app, IDGC2020HD)

        Me.Initialize(app, String.Empty, ViewText, False, "MeterRunStatisticsEditor", _
                      "MeterRunStatisticsEditorController")

    End Sub

#End Region

#Region "Structure"

    ''' <summary>
    ''' Every field is a string as read from the device; SetupControl shows 0 for any field that is
    ''' not numeric.
    ''' </summary>
    Public Structure RunStatistics

        Public CommissionDate As String
        Public NumberofStarts As String
        Public HoursTilMaintainence As String
        Public TotalKwh As String
        Public TotalEngineRunHr As String
        Public TotalEngineRunMin As String
        Public LoadedRunHr As String
        Public LoadedRunMin As String
        Public UnloadedRunHr As String
        Public UnloadedRunMin As String


        Public Sub New(ByVal commissionDate As String,
                       ByVal numberofStarts As String,
                       ByVal hoursTilMaintainence As String,
                       ByVal totalKwh As String,
                       ByVal totalEngineRunHr As String,
                       ByVal totalEngineRunMin As String,
                       ByVal loadedRunHr As String,
                       ByVal loadedRunMin As String,
                       ByVal unloadedRunHr As String,
                       ByVal unloadedRunMin As String
                       )

            Me.CommissionDate = commissionDate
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

#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills the view after the base setup: commission date, then the numeric boxes with their
    ''' limits.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        Dim date0 As DateTime
        ' The parse uses en-US so the result does not depend on the PC's culture. On failure the
        ' picker keeps its own default value.
        Dim dateParsed As Boolean = DateTime.TryParseExact(_runStats.CommissionDate, _plugin.DeviceDateFormat(SettingsCollection.SettingCollectionTypeEnum.DeviceValues), _
                               New CultureInfo("en-US"), DateTimeStyles.None, date0)
        _view = Me.View
        If dateParsed Then
            _view.uiComDate.Value = date0
        End If

        ' The picker is shown in the same format string used for the parse above, so it looks like
        ' the device's own date text.
        _view.uiComDate.CustomFormat = _plugin.DeviceDateFormat(SettingsCollection.SettingCollectionTypeEnum.DeviceValues)

        ' Minute boxes are capped at 59, since whole hours are held in the separate hour boxes.
        Dim numCtl As INumericControl = _view.uiNumberOfStarts
        SetupControl(numCtl, _runStats.NumberofStarts, 32767)
        numCtl = _view.uiHrsTilMntnce
        SetupControl(numCtl, _runStats.HoursTilMaintainence, 5000)
        numCtl = _view.uiTotalKwh
        SetupControl(numCtl, _runStats.TotalKwh, 999999999)
        numCtl = _view.uiTotalTimeMin
        SetupControl(numCtl, _runStats.TotalEngineRunMin, 59)
        numCtl = _view.uiLoadedTimeMin
        SetupControl(numCtl, _runStats.LoadedRunMin, 59)
        numCtl = _view.uiUnloadedTimeMin
        SetupControl(numCtl, _runStats.UnloadedRunMin, 59)

        ' The hour limit depends on the active CC value: below 6 gives 999999, e.g. 5, and 6 or
        ' more gives 1000000.
        If app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.DeviceValues).CCValue < 6 Then

            numCtl = _view.uiTotalTimeHr
            SetupControl(numCtl, _runStats.TotalEngineRunHr, 999999)
            numCtl = _view.uiLoadedTimeHr
            SetupControl(numCtl, _runStats.LoadedRunHr, 999999)
            numCtl = _view.uiUnloadedTimeHr
            SetupControl(numCtl, _runStats.UnloadedRunHr, 999999)
        Else

            numCtl = _view.uiTotalTimeHr
            SetupControl(numCtl, _runStats.TotalEngineRunHr, 1000000)
            numCtl = _view.uiLoadedTimeHr
            SetupControl(numCtl, _runStats.LoadedRunHr, 1000000)
            numCtl = _view.uiUnloadedTimeHr
            SetupControl(numCtl, _runStats.UnloadedRunHr, 1000000)


        End If

    End Sub

    ''' <summary>
    ''' Any exception in the conversion or the send is logged and shown as an upload failure, and is
    ''' not passed to the caller.
    ''' </summary>
    Public Sub uiUploadData_Click()
        ' The current pause setting is saved so that Finally restores it instead of always turning
        ' polling back on.
        Dim originalState As Boolean = App.ServiceManager.PauseRealTimeService

        Try
            App.ServiceManager.PauseRealTimeService = True
            If App.IsConnected Then

                _view.Enabled = False

                ' The two lists are matched by index: the nth value goes to the nth setting name.
                Dim settingValues As New ArrayList
                Dim settingNames As New ArrayList
                ' Hours and minutes are sent as total minutes, e.g. 12 h 30 min gives 750. 1000000
                ' h gives 60,000,000, which still fits in an Integer. Non-numeric text makes CInt
                ' throw, and the Catch below logs it and reports the failure.
                Dim totalEngineMins As Integer = CInt(_view.uiTotalTimeHr.Text) * 60 + CInt(_view.uiTotalTimeMin.Text)
                Dim loadedRunMins As Integer = CInt(_view.uiLoadedTimeHr.Text) * 60 + CInt(_view.uiLoadedTimeMin.Text)
                Dim unloadedRunMins As Integer = CInt(_view.uiUnloadedTimeHr.Text) * 60 + CInt(_view.uiUnloadedTimeMin.Text)

                ' The date goes as three numbers, year, month and day, paired with the first three
                ' names below in that order.
                settingValues.Add(_view.uiComDate.Value.Year)
                settingValues.Add(_view.uiComDate.Value.Month)
                settingValues.Add(_view.uiComDate.Value.Day)
                settingValues.Add(CInt(_view.uiNumberOfStarts.Text).ToString)
                ' Typed kWh is multiplied by 1000 before sending, e.g. 12.5 gives 12500; CDbl
                ' reads the text using the current culture.
                settingValues.Add((CDbl(_view.uiTotalKwh.Text) * 1000).ToString)
                settingValues.Add(totalEngineMins.ToString)
                settingValues.Add(loadedRunMins.ToString)
                settingValues.Add(unloadedRunMins.ToString)

                settingNames.Add("600900002")
                settingNames.Add("600900001")
                settingNames.Add("600900000")
                settingNames.Add("600900008")
                settingNames.Add("404101003")
                settingNames.Add("600900010")
                settingNames.Add("600900011")
                settingNames.Add("600900012")


                ' Hours until maintenance is optional and is added after the fixed eight, so the
                ' pairing by index stays aligned.
                If IsNumeric(_view.uiHrsTilMntnce.Text) Then

                    settingValues.Add(CInt(_view.uiHrsTilMntnce.Text).ToString)
                    settingNames.Add("600900005")

                End If

                ' A False result shows the warning here; when the device is not connected, the
                ' Else branch below is taken instead.
                If Not App.SaveAndSendDataToDevice(settingValues,
                                            settingNames,
                                            _view,
                                            MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."),
                                            True,
                                            False,
                                            False,
                                            True,
                                            True,
                                            False) Then
                    MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"),
                MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Else
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."),
                                        MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            Log.Error(ex)
            MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"),
                MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs on every path, including the Else branch where the view was never disabled.
            _view.Enabled = True

            App.ServiceManager.PauseRealTimeService = originalState
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same base settings to each box: minimum 0, step 1, whole-number format, and the
    ''' given maximum.
    ''' </summary>
    Private Shared Sub SetupControl(ByRef ctl As INumericControl, ByVal currentValue As String, ByVal maximumValue As Integer)

        ctl.DeviceNumMax = maximumValue
        ctl.DeviceNumMin = 0
        ctl.DeviceNumIncrement = 1
        ctl.IsValidObject = True
        ctl.DeviceFormat = "#0"

        ' Blank or non-numeric device text is shown as 0, not left empty.
        If IsNumeric(currentValue) Then
            ctl.DeviceData = currentValue
        Else
            ctl.DeviceData = CStr(0)

        End If

        ' Clears the data-dirty state after loading, so the value just loaded does not count as a
        ' user edit.
        CType(ctl, IBaseTextBoxControl).ResetControlDataDirty()

    End Sub

    ''' <summary>
    ''' Only NumericTextBox senders are checked; CheckEngineHours ignores every name except the
    ''' three hour boxes.
    ''' </summary>
    Protected Overrides Sub ControlValidated(sender As Object, e As EventArgs)

        MyBase.ControlValidated(sender, e)

        Dim ctl As NumericTextBox = TryCast(sender, NumericTextBox)

        If ctl IsNot Nothing Then

            CheckEngineHours(ctl)

        End If

    End Sub

    ''' <summary>
    ''' Applies the minute locks to the loaded values, because the validation event only fires once
    ''' a user edits a box.
    ''' </summary>
    Protected Overrides Sub ViewOnLoad()

        MyBase.ViewOnLoad()

        CheckEngineHours(_view.uiTotalTimeHr)
        CheckEngineHours(_view.uiLoadedTimeHr)
        CheckEngineHours(_view.uiUnloadedTimeHr)

    End Sub


    ''' <summary>
    ''' With hours at their maximum, the matching minutes box is set to 0 and capped at 0, so the
    ''' total cannot go past the hour limit; e.g. 1000000 h forces 0 min, and anything lower
    ''' restores the 59 cap.
    ''' </summary>
    Private Sub CheckEngineHours(ByVal ctl As NumericTextBox)

        With _view


            '' This is for Running hours
            Select Case ctl.Name
                ' The boxes are matched by control Name, so each hours box updates only its own
                ' minutes box.
                Case .uiTotalTimeHr.Name
                    If .uiTotalTimeHr.DeviceData = .uiTotalTimeHr.DeviceNumMax Then
                        .uiTotalTimeMin.DeviceData = CStr(0)
                        .uiTotalTimeMin.DeviceNumMax = CStr(0)
                    Else
                        .uiTotalTimeMin.DeviceNumMax = CStr(59)
                    End If

                Case .uiUnloadedTimeHr.Name
                    If .uiUnloadedTimeHr.DeviceData = .uiUnloadedTimeHr.DeviceNumMax Then
                        .uiUnloadedTimeMin.DeviceData = CStr(0)
                        .uiUnloadedTimeMin.DeviceNumMax = CStr(0)
                    Else
                        .uiUnloadedTimeMin.DeviceNumMax = CStr(59)
                    End If


                Case .uiLoadedTimeHr.Name
                    If .uiLoadedTimeHr.DeviceData = .uiLoadedTimeHr.DeviceNumMax Then
                        .uiLoadedTimeMin.DeviceData = CStr(0)
                        .uiLoadedTimeMin.DeviceNumMax = CStr(0)
                    Else
                        .uiLoadedTimeMin.DeviceNumMax = CStr(59)
                    End If


            End Select

        End With

    End Sub


#End Region


End Class
