' Edits a device's run statistics: the strings passed in fill the view's boxes, each box takes its
' device limits from setting metadata looked up by key, and uploading turns the boxes back into
' integers and sends them to the device with matching keys. The public Initialize must run first,
' because it stores the statistics and builds the view that the protected Initialize reads.
' Engine, loaded and unloaded time are each split across an hours box and a minutes box. The
' device limits count minutes, so they are divided by 60 for the hours box. On upload the two
' boxes are joined back into one minute count.
Imports System.ComponentModel
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterRunStatisticsEditorController
    Inherits BaseSettingsController

    Private _view As MeterRunStatisticsEditor
    ''' <summary>
    ''' Filled only by the public Initialize, and read later when the protected Initialize populates
    ''' the view.
    ''' </summary>
    Private _runStats As RunStatistics

    Public Overloads Sub Initialize(ByVal app As IApplication, ByVal runStats As RunStatistics)
        _runStats = runStats
        ' The view must be created here so the base Initialize receives it; the protected override
        ' then gets it back through MyBase.View.
        Dim view As BaseSettingsView = CType(New MeterRunStatisticsEditor, BaseSettingsView)
        Initialize(app, String.Empty, view.Text, False, view, "MeterRunStatisticsEditor")
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = CType(MyBase.View, MeterRunStatisticsEditor)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        With _runStats
            _view.uiNumberOfStarts.Text = .NumberofStarts
            _view.uiHrsTilMntnce.Text = .HoursTilMaintainence

            ' A stored value that isn't numeric leaves this box disabled, and the upload then
            ' leaves this setting out.
            If IsNumeric(.HoursTilMaintainence) Then
                _view.uiHrsTilMntnce.Enabled = True
            Else
                _view.uiHrsTilMntnce.Enabled = False
            End If

            _view.uiTotalKwh.Text = .TotalKwh
            _view.uiTotalTimeHr.Text = .TotalEngineRunHr
            _view.uiTotalTimeMin.Text = .TotalEngineRunMin
            _view.uiLoadedTimeHr.Text = .LoadedRunHr
            _view.uiLoadedTimeMin.Text = .LoadedRunMin
            _view.uiUnloadedTimeHr.Text = .UnloadedRunHr
            _view.uiUnloadedTimeMin.Text = .UnloadedRunMin
        End With

        ' Limits are set after the text is filled in. A setting key with no matching screen object
        ' leaves that box without limits.
        SetupControl(_view.uiNumberOfStarts, "786494")
        SetupControl(_view.uiHrsTilMntnce, "786475")
        SetupControl(_view.uiTotalKwh, "786482")
        SetupTimeControls(_view.uiTotalTimeHr, _view.uiTotalTimeMin, "786526")
        SetupTimeControls(_view.uiLoadedTimeHr, _view.uiLoadedTimeMin, "786527")
        SetupTimeControls(_view.uiUnloadedTimeHr, _view.uiUnloadedTimeMin, "786528")
    End Sub

    Public Sub uiUploadData_Click()
        ' Keeps the caller's pause state so the Finally block can put it back whether the upload
        ' succeeds or throws.
        Dim rtsEnabled As Boolean = App.ServiceManager.PauseRealTimeService

        Try
            App.ServiceManager.PauseRealTimeService = True

            If App.IsConnected Then
                _view.Enabled = False

                Dim uploadArray As New ArrayList
                Dim uploadKeysArray As New ArrayList

                ' Hours and minutes are joined into total minutes, for example 12 h and 30 min
                ' gives 12 * 60 + 30 = 750. A box holding non-numeric text makes CInt throw, which
                ' the Catch below reports as a failed upload.
                Dim tempTotalRunTime As Integer = (CInt(_view.uiTotalTimeHr.Text) * 60) + CInt(_view.uiTotalTimeMin.Text)
                Dim tempLoadedRunTime As Integer = (CInt(_view.uiLoadedTimeHr.Text) * 60) + CInt(_view.uiLoadedTimeMin.Text)
                Dim tempUnloadedRunTime As Integer = (CInt(_view.uiUnloadedTimeHr.Text) * 60) + CInt(_view.uiUnloadedTimeMin.Text)

                ' uploadArray and uploadKeysArray are parallel lists, so each value's position
                ' must match its key's position. Any insertion has to be made at the same index in
                ' both lists.
                uploadArray.Add(CInt(_view.uiNumberOfStarts.Text).ToString)
                uploadArray.Add(CInt(_view.uiTotalKwh.Text).ToString)
                ' The reset value is always sent as "0", whatever the kWh box holds.
                uploadArray.Add("0")  'Reset Total kWh
                uploadArray.Add(tempTotalRunTime.ToString)
                uploadArray.Add(tempLoadedRunTime.ToString)
                uploadArray.Add(tempUnloadedRunTime.ToString)

                uploadKeysArray.Add("786494")   'Number of Starts
                uploadKeysArray.Add("786482")   'Total Kwh
                uploadKeysArray.Add("786483")   'Reset Total Kwh
                uploadKeysArray.Add("786526")   'Total Engine Run Time
                uploadKeysArray.Add("786527")   'Total Loaded Run Time
                uploadKeysArray.Add("786528")   'Total Unloaded Run Time

                ' This value and its key are appended last and together, which keeps both lists
                ' the same length whether or not the pair is sent.
                If IsNumeric(_view.uiHrsTilMntnce.Text) Then
                    uploadArray.Add(CInt(_view.uiHrsTilMntnce.Text).ToString)
                    uploadKeysArray.Add("786475")   'Hours until Maintenance
                End If

                ' A False return means the device send failed without an exception, so it gets the
                ' same warning as the Catch block.
                If Not App.SaveAndSendDataToDevice(uploadArray, uploadKeysArray, _view, MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."), True, False, False, True, True, False) Then
                    MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Errors are logged and the user is told the upload failed.
            Log.Error(ex)
            MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The view is re-enabled even on failure, because it is disabled only inside the
            ' connected branch.
            _view.Enabled = True
            App.ServiceManager.PauseRealTimeService = rtsEnabled
        End Try
    End Sub

    ''' <summary>
    ''' A blank box is filled with "0" and then checked again with the same event args, so the
    ''' control's own check can still cancel the focus change.
    ''' </summary>
    Public Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim txtControl As NumericTextBox = CType(sender, NumericTextBox)
        ShowErrorProvider(txtControl, String.Empty)

        If txtControl.Text = String.Empty Then
            txtControl.Text = "0"  'Use 0 instead of leaving blank
            txtControl.ValidateData(e)
        End If
    End Sub

    Public Sub NumericTextBoxAndLabel_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim txtControl As NumericTextBoxAndLabel = CType(sender, NumericTextBoxAndLabel)
        ShowErrorProvider(txtControl, String.Empty)

        If txtControl.Text = String.Empty Then
            txtControl.Text = "0"  'Use 0 instead of leaving blank
            txtControl.ValidateData(e)
        End If
    End Sub

#Region " Helper Subs "

    ''' <summary>
    ''' Limits come from the first display range of the setting's unnamed element. The increment is
    ''' 1 and the format is whole numbers. The cast means the control passed in must be a
    ''' NumericTextBoxAndLabel, or the call throws.
    ''' </summary>
    Private Sub SetupControl(ByRef numCtl As INumericControl, ByVal key As String)
        Dim settingName As String = App.GetSettingName(key)
        Dim settingObjectID As String = App.GetSettingObjectID(settingName)
        Dim settingObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(settingObjectID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection))

        If Not settingObject Is Nothing Then
            With settingObject.ElementAttribute("").DisplayRangeAttributes(0)
                numCtl.DeviceNumMin = .MinimumValue.ToString
                numCtl.DeviceNumMax = .MaximumValue.ToString
            End With
            numCtl.DeviceNumIncrement = "1"
            numCtl.IsValidObject = True
            numCtl.DeviceFormat = "#0"
            numCtl.DeviceData = "0"
            CType(numCtl, NumericTextBoxAndLabel).ResetControlDataDirty()
        End If
    End Sub

    ''' <summary>
    ''' The setting's range counts minutes, so the hours box gets it divided by 60 with integer
    ''' division. For example, a maximum of 99999 gives an hours maximum of 1666. Both controls
    ''' passed in must be NumericTextBox.
    ''' </summary>
    Private Sub SetupTimeControls(ByRef hrNumCtl As INumericControl, ByRef minNumCtl As INumericControl, ByVal key As String)
        Dim settingName As String = App.GetSettingName(key)
        Dim settingObjectID As String = App.GetSettingObjectID(settingName)
        Dim settingObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(settingObjectID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection))

        If Not settingObject Is Nothing Then
            With settingObject.ElementAttribute("")
                hrNumCtl.DeviceNumMax = (CInt(.Maximum.Value) \ 60).ToString
                hrNumCtl.DeviceNumMin = (CInt(.Minimum.Value) \ 60).ToString
                hrNumCtl.DeviceNumIncrement = "1"
                hrNumCtl.IsValidObject = True
                hrNumCtl.DeviceFormat = .NumFormat
                hrNumCtl.DeviceData = "0"
                CType(hrNumCtl, NumericTextBox).ResetControlDataDirty()

                ' The minutes box allows 0 to 59 whatever the setting's range is.
                minNumCtl.DeviceNumMax = "59"
                minNumCtl.DeviceNumMin = "0"
                minNumCtl.DeviceNumIncrement = "1"
                minNumCtl.IsValidObject = True
                minNumCtl.DeviceFormat = "#0"
                minNumCtl.DeviceData = "0"
                CType(minNumCtl, NumericTextBox).ResetControlDataDirty()
            End With
        End If
    End Sub

#End Region

#Region " Nested Types "

    ''' <summary>
    ''' Every field is a string straight from the caller. Only HoursTilMaintainence is checked for
    ''' being numeric; the upload converts the box contents with CInt instead.
    ''' </summary>
    Public Structure RunStatistics

        Public Sub New(ByVal numberofStarts As String, ByVal hoursTilMaintainence As String, _
                       ByVal totalKwh As String, ByVal totalEngineRunHr As String, ByVal totalEngineRunMin As String, _
                       ByVal loadedRunHr As String, ByVal loadedRunMin As String, ByVal unloadedRunHr As String, ByVal unloadedRunMin As String)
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

        Public NumberofStarts As String
        Public HoursTilMaintainence As String
        Public TotalKwh As String
        Public TotalEngineRunHr As String
        Public TotalEngineRunMin As String
        Public LoadedRunHr As String
        Public LoadedRunMin As String
        Public UnloadedRunHr As String
        Public UnloadedRunMin As String
    End Structure

#End Region

End Class
