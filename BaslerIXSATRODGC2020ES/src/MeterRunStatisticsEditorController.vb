' Lets the user edit a generator's run statistics and write them back to the connected device. The
' public Initialize stores the caller's RunStatistics, builds a MeterRunStatisticsEditor and hands
' it to the base setup. The protected Initialize override then sets each numeric box's limits from
' the device's screen-object data and copies the stored values into the boxes. Elapsed times are
' shown as separate hour and minute boxes but go to the device as total minutes.
' uiUploadData_Click gathers the box values into a list, pairs it by position with a list of
' setting keys, and sends them while real-time polling is paused.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRunStatisticsEditorController
    Inherits BaseSettingsController
#Region " Private Variables "
    Private _view As MeterRunStatisticsEditor
    ''' <summary>
    ''' Values supplied by the caller. They are read only when the boxes are filled in Initialize;
    ''' an upload reads the boxes themselves.
    ''' </summary>
    Private _runStats As RunStatistics
#End Region

#Region " Public Function "
    Public Overloads Sub Initialize(ByVal app As IApplication, _
                                    ByVal runStats As RunStatistics)

        ' Stored before the base setup runs because the protected Initialize override reads it to
        ' fill the boxes.
        _runStats = runStats

        Dim editor As New MeterRunStatisticsEditor()
        ' The editor form's own caption becomes the view text, and the view name suffix is empty.
        Initialize(app, String.Empty, DirectCast(editor, Form).Text, False, editor, _
                   "MeterRunStatisticsEditorController")
    End Sub
#End Region

#Region " Protected Functions "
    Protected Overrides Sub Initialize(ByVal app As IApplication, _
                                       ByVal viewNameSuffix As String, _
                                       ByVal viewText As String)

        ' View must already hold the editor at this point; the cast gives typed access to its
        ' boxes.
        _view = CType(View, MeterRunStatisticsEditor)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Each key string names a device setting. The same keys reappear in the upload list, so a
        ' box's limits and its sent value refer to one setting.
        SetupControl(_view.uiNumberOfStarts, "786494")
        SetupControl(_view.uiHrsTilMntnce, "786475")
        SetupControl(_view.uiTotalKwh, "786482")
        SetupTimeControls(_view.uiTotalTimeHr, _view.uiTotalTimeMin, "786526")
        SetupTimeControls(_view.uiLoadedTimeHr, _view.uiLoadedTimeMin, "786527")
        SetupTimeControls(_view.uiUnloadedTimeHr, _view.uiUnloadedTimeMin, "786528")
        ' Filled after the setup above, which sets every box to 0.
        With _runStats
            _view.uiNumberOfStarts.Text = .NumberofStarts
            _view.uiHrsTilMntnce.Text = .HoursTilMaintainence
            ' A stored value that is not numeric leaves the maintenance box disabled. The upload
            ' tests its text the same way and then skips that setting.
            If IsNumeric(.HoursTilMaintainence) Then
                _view.uiHrsTilMntnce.Enabled = True
            Else
                _view.uiHrsTilMntnce.Enabled = False
            End If
            _view.uiTotalKwh.Text = .TotalKwh
            _view.uiTotalTimeHr.text = .TotalEngineRunHr
            _view.uiTotalTimeMin.text = .TotalEngineRunMin
            _view.uiLoadedTimeHr.text = .LoadedRunHr
            _view.uiLoadedTimeMin.text = .LoadedRunMin
            _view.uiUnloadedTimeHr.text = .UnloadedRunHr
            _view.uiUnloadedTimeMin.text = .UnloadedRunMin
        End With

    End Sub

    Public Sub uiUploadData_Click()
        ' The current pause state is saved so that Finally restores it rather than forcing polling
        ' back on.
        Dim running As Boolean = App.ServiceManager.PauseRealTimeService
        Try
            App.ServiceManager.PauseRealTimeService = True
            If App.IsConnected Then
                ' The form stays disabled during the send and is re-enabled in Finally on every
                ' path.
                _view.Enabled = False
                Dim data As New ArrayList()
                Dim keyList As New ArrayList()
                ' Each hour and minute pair becomes total minutes, e.g. 12 h and 30 min give
                ' 12*60+30 = 750. A non-numeric box makes CInt throw, and the Catch then reports a
                ' failed upload.
                Dim totalEngineRunTotalMinsString As Integer = (CInt(_view.uiTotalTimeHr.Text) * 60) + CInt(_view.uiTotalTimeMin.Text)
                Dim totalLoadedRunMinsString As Integer = (CInt(_view.uiLoadedTimeHr.Text) * 60) + CInt(_view.uiLoadedTimeMin.Text)
                Dim totalUnloadedRunMinsString As Integer = (CInt(_view.uiUnloadedTimeHr.Text) * 60) + CInt(_view.uiUnloadedTimeMin.Text)
                data.Add(CInt(_view.uiNumberOfStarts.Text).ToString())
                data.Add(CInt(_view.uiTotalKwh.Text).ToString())
                ' Position matters: this third value pairs with the third key, 786483, which has
                ' no box in this editor and is always sent as 0.
                data.Add("0")
                data.Add(totalEngineRunTotalMinsString.ToString())
                data.Add(totalLoadedRunMinsString.ToString())
                data.Add(totalUnloadedRunMinsString.ToString())

                ' Keys must stay in the same order as the values added above, because the two
                ' lists are matched by index.
                keyList.Add("786494")
                keyList.Add("786482")
                keyList.Add("786483")
                keyList.Add("786526")
                keyList.Add("786527")
                keyList.Add("786528")

                ' The value and key for hours-til-maintenance are appended together and last, only
                ' when the text is numeric, so the lists stay aligned whether or not it is sent.
                If IsNumeric(_view.uiHrsTilMntnce.Text) Then
                    data.Add(CInt(_view.uiHrsTilMntnce.Text).ToString())
                    keyList.Add("786475")
                End If
                ' A False result from the send is reported as an upload failure, shown over the
                ' editor.
                If Not (App.SaveAndSendDataToDevice(data, keyList, _view, MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."), True, False, False, True, True, False)) Then
                    MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                ' When the device is not connected, nothing is sent and only this warning appears.
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Exceptions are logged and the user is told the upload failed.
            Log.Error(ex)
            MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            _view.Enabled = True
            App.ServiceManager.PauseRealTimeService = running
        End Try
    End Sub

    Public Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim numTxtBox As NumericTextBox = DirectCast(sender, NumericTextBox)
        ' Any error shown earlier on the box is cleared before the check.
        ShowErrorProvider(numTxtBox, String.Empty)

        ' A blank box is set to 0 and validated again, so a cleared box holds 0 rather than empty
        ' text.
        If numTxtBox.Text = "" Then
            numTxtBox.Text = "0"
            numTxtBox.ValidateData(e)
        End If
    End Sub

    Public Sub NumericTextBoxAndLabel_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim numTxtBox As NumericTextBoxAndLabel = DirectCast(sender, NumericTextBoxAndLabel)
        ShowErrorProvider(numTxtBox, String.Empty)

        ' Same blank-to-0 rule for the labelled box type.
        If numTxtBox.Text = "" Then
            numTxtBox.Text = "0"
            numTxtBox.ValidateData(e)
        End If
    End Sub

#End Region

#Region " Private Functions "
    Private Sub SetupControl(ByRef numCtl As INumericControl, ByVal key As String)
        ' The key maps to a setting name, and the name maps to the screen object that holds its
        ' display limits in the active settings.
        Dim settingName As String = App.GetSettingName(key)
        Dim objID As String = App.GetSettingObjectID(settingName)

        Dim screenObject As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(objID, App.ActiveCCData)

        ' With no screen object, the control keeps whatever configuration it already had.
        If screenObject IsNot Nothing Then
            ' Only the first display range supplies the limits.
            Dim displayRange As DisplayRangeAttribute = screenObject.ElementAttribute.DisplayRangeAttributes(0)
            numCtl.DeviceNumMin = displayRange.MinimumValue.ToString
            numCtl.DeviceNumMax = displayRange.MaximumValue.ToString
            numCtl.DeviceNumIncrement = "1"
            numCtl.IsValidObject = True
            numCtl.DeviceFormat = "#0"
            numCtl.DeviceData = "0"
            ' Clearing the dirty flag keeps the 0 placed during setup from counting as a user
            ' edit. The cast requires this control to be a NumericTextBoxAndLabel.
            DirectCast(numCtl, NumericTextBoxAndLabel).ResetControlDataDirty()
        End If
    End Sub

    Private Sub SetupTimeControls(ByRef hrNumCtl As INumericControl, ByRef minNumCtl As INumericControl, ByVal key As String)
        Dim settingName As String = App.GetSettingName(key)
        Dim objID As String = App.GetSettingObjectID(settingName)

        Dim screenObject As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(objID, App.ActiveCCData)

        If screenObject IsNot Nothing Then
            Dim elementAttributes As ElementAttribute = screenObject.ElementAttribute

            'convert minutes back into hours
            hrNumCtl.DeviceNumMax = (CInt(elementAttributes.Maximum) \ 60).ToString()
            ' Both limits use integer division by 60, so partial hours are dropped: a limit of
            ' 6059 minutes becomes 100 hours.
            hrNumCtl.DeviceNumMin = (CInt(elementAttributes.Minimum) \ 60).ToString()
            hrNumCtl.DeviceNumIncrement = "1"
            hrNumCtl.IsValidObject = True
            ' The hour box uses the setting's own number format, while the minute box uses a plain
            ' integer format.
            hrNumCtl.DeviceFormat = elementAttributes.NumFormat
            hrNumCtl.DeviceData = "0"
            ' Both boxes of each pair must be NumericTextBox controls for these casts to succeed.
            DirectCast(hrNumCtl, NumericTextBox).ResetControlDataDirty()

            ' The minute box accepts 0 to 59 inclusive.
            minNumCtl.DeviceNumMax = "59"
            minNumCtl.DeviceNumMin = "0"
            minNumCtl.DeviceNumIncrement = "1"
            minNumCtl.IsValidObject = True
            minNumCtl.DeviceFormat = "#0"
            minNumCtl.DeviceData = "0"
            DirectCast(minNumCtl, NumericTextBox).ResetControlDataDirty()
            elementAttributes = Nothing
        End If
    End Sub

#End Region

#Region " RunStatistic Structure "
    ''' <summary>
    ''' Holds the stored statistics as text, with each run time split into hour and minute parts to
    ''' match the editor's paired boxes.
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

        Public Sub New(ByVal numberofStarts As String, ByVal hoursTilMaintainence As String, _
                       ByVal totalKwh As String, ByVal totalEngineRunHr As String, ByVal totalEngineRunMin As String, _
                       ByVal loadedRunHr As String, ByVal loadedRunMin As String, _
                       ByVal unloadedRunHr As String, ByVal unloadedRunMin As String)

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

End Class
