Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports System.ComponentModel

''' <summary>
''' Editor for engine run statistics. It loads the passed values into the view, sets each
''' field's range from its device setting, and writes the edited values back to the device.
''' </summary>
Public Class MeterRunStatisticsEditorController
    Inherits BaseSettingsController

#Region "Struct"
    ''' <summary>
    ''' Values are held as display text. HoursTilMaintainence may be non-numeric; in that case
    ''' its field is disabled and never uploaded.
    ''' </summary>
    Public Structure RunStatistics
        Public NumberofStarts As String
        Public HoursTilMaintainence As String
        Public TotalEngineRunHr As String
        Public TotalEngineRunMin As String

        Public Sub New(ByVal numberofStarts As String, ByVal hoursTilMaintainence As String, ByVal totalEngineRunHr As String, ByVal totalEngineRunMin As String)
            Me.NumberofStarts = numberofStarts
            Me.HoursTilMaintainence = hoursTilMaintainence
            Me.TotalEngineRunHr = totalEngineRunHr
            Me.TotalEngineRunMin = TotalEngineRunMin
        End Sub
    End Structure
#End Region

#Region "Member Variables"
    Dim _view As MeterRunStatisticsEditor
    Dim _runStats As RunStatistics
#End Region

#Region "Functions"

#Region "Constructor and Init"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The statistics must be stored before the base initialize call, because that call runs
    ''' the override below, which copies _runStats into the view.
    ''' </summary>
    Public Overloads Sub Initialize(ByVal app As IApplication, ByVal runStats As RunStatistics)
        Me._runStats = runStats
        Dim metRunEdit As New IEM_2020.MeterRunStatisticsEditor()
        ' The following call to the base initialze routine will call the initialize
        '   routine below that does all of the work for this class 
        Me.Initialize(app, String.Empty, metRunEdit.Text, False, metRunEdit, "MeterRunStatisticsEditorController")
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, _
                                       ByVal viewText As String)
        Me._view = CType(Me.View, IEM_2020.MeterRunStatisticsEditor)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        With _runStats
            _view.uiNumberOfStarts.Text = .NumberofStarts
            _view.uiHrsTilMntnce.Text = .HoursTilMaintainence
            ' A non-numeric hours-until-maintenance value leaves the field disabled. The
            ' upload makes the same IsNumeric check and then leaves that setting out.
            If IsNumeric(.HoursTilMaintainence) Then
                _view.uiHrsTilMntnce.Enabled = True
            Else
                _view.uiHrsTilMntnce.Enabled = False
            End If
            _view.uiTotalTimeHr.Text = .TotalEngineRunHr
            _view.uiTotalTimeMin.Text = .TotalEngineRunMin
        End With

        ' Each field is set up with the same key the upload sends for it, so the range shown
        ' matches the setting written.
        Dim numCtl As INumericControl = _view.uiNumberOfStarts
        Me.SetupControl(numCtl, "786455")
        numCtl = _view.uiHrsTilMntnce
        Me.SetupControl(numCtl, "786447")
        numCtl = _view.uiTotalTimeHr
        Dim numCtlMin As INumericControl = _view.uiTotalTimeMin
        ' Total run time is a single setting in minutes. The hours and minutes fields are both
        ' set up from that one key.
        Me.SetupTimeControls(numCtl, numCtlMin, "786486") 'note that up from hours to minutes
    End Sub

#End Region

    ''' <summary>
    ''' This routine handles the click event for the Upload to PC button
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub uiUploadData_Click()
        ' The current pause state is kept so the Finally block restores it instead of always
        ' resuming real-time polling.
        Dim isPaused As Boolean = Me.App.ServiceManager.PauseRealTimeService
        Dim valueArrayList As New ArrayList
        Dim settingArrayList As New ArrayList
        Try
            ' Real-time polling stays paused for the whole transfer.
            Me.App.ServiceManager.PauseRealTimeService = True
            If Me.App.IsConnected Then
                Me._view.Enabled = False 'We disable the form to prevent the user from modifiying the fields until the transfer is done. When finished, we reset it to true in the "Finally" block
                ' The device takes one minute count, e.g. 12 h and 30 min gives 12 * 60 + 30 =
                ' 750. A field that CInt cannot convert throws here; the error is logged below
                ' and nothing is sent.
                Dim totalEngineRunTimeMin As Integer = CInt(Me._view.uiTotalTimeHr.Text) * 60 + CInt(Me._view.uiTotalTimeMin.Text)

                ' The two lists are paired by position, so each value must be added in the
                ' same order as its key.
                valueArrayList.Add(CInt(Me._view.uiNumberOfStarts.Text).ToString)
                valueArrayList.Add(totalEngineRunTimeMin.ToString)
                settingArrayList.Add("786455")
                settingArrayList.Add("786486")
                ' When the field is not numeric, only the starts and run time are sent.
                If IsNumeric(Me._view.uiHrsTilMntnce.Text) Then 'Hours until maintenance is an option and needs to be power OFF
                    valueArrayList.Add(CInt(Me._view.uiHrsTilMntnce.Text).ToString)
                    settingArrayList.Add("786447")
                End If
                If Not Me.App.SaveAndSendDataToDevice(valueArrayList, _
                                                      settingArrayList, _
                                                      Me._view, _
                                                      MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."), _
                                                      True, False, False, True, True, False) Then
                    MessageBox.Show(Me._view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' catch all exceptions, log them as errors and tell the user the upload failed
            Me.Log.Error(ex)
            MessageBox.Show(Me._view, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' This runs on success, on failure and after an exception, so the form is always
            ' re-enabled and the pause state restored.
            Me._view.Enabled = True
            Me.App.ServiceManager.PauseRealTimeService = isPaused
        End Try
    End Sub

    ''' <summary>
    ''' Any previous error is cleared. An empty field becomes 0 and is validated again, so the
    ''' CInt calls in the upload never see a blank.
    ''' </summary>
    Public Sub NumericTextBox_Validating(ByVal sender As Object, _
                                          ByVal e As System.ComponentModel.CancelEventArgs)
        Dim serviceComboBox As NumericTextBox = CType(sender, NumericTextBox)
        Me.ShowErrorProvider(serviceComboBox, "")
        If serviceComboBox.Text = String.Empty Then
            serviceComboBox.Text = CStr(0)
            serviceComboBox.ValidateData(e)
        End If
    End Sub

    ''' <summary>
    ''' Same empty-to-zero rule for the labelled numeric control.
    ''' </summary>
    Public Sub NumericTextBoxAndLabel_Validating(ByVal sender As Object, _
                                                  ByVal e As System.ComponentModel.CancelEventArgs)
        Dim numericControl As NumericTextBoxAndLabel = CType(sender, NumericTextBoxAndLabel)
        Me.ShowErrorProvider(numericControl, "")
        If numericControl.Text = String.Empty Then
            numericControl.Text = CStr(0)
            numericControl.ValidateData(e)
        End If
    End Sub

    ''' <summary>
    ''' Using the log key, set up the given numeric control
    ''' </summary>
    ''' <param name="numCtl">the control to set up</param>
    ''' <param name="key">the log key to represent the setting associated with this control</param>
    ''' <remarks>The key is translated to a setting name and a screen object ID.  Those two are then used
    ''' in a query to the data access component.  The return will give the setting attributes that are then
    ''' used to set up the numeric control.</remarks>
    Private Sub SetupControl(ByRef numCtl As INumericControl, ByVal key As String)
        ' Lookup chain: log key to setting name, to screen object ID, to the screen object in
        ' the active settings. If no object is found, the control is left as it was.
        Dim settingName As String = Me.App.GetSettingName(key)
        Dim screenObjectID As String = Me.App.GetSettingObjectID(settingName)
        ' set up the control based on the setting 
        ' - value
        ' - min value
        ' - max value
        ' - increment value
        ' - default value
        ' - format
        Dim screenObject As ScreenObjectCollection.ScreenObjectItem = Me.App.Dac.ScreenObjects.Item(screenObjectID, Me.App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active))

        If screenObject IsNot Nothing Then
            ' Only the first display range of the element is used.
            Dim displayRangeAttribute As DataLibrary.DisplayRangeAttribute = screenObject.ElementAttribute("").DisplayRangeAttributes(0)
            numCtl.DeviceNumMin = displayRangeAttribute.MinimumValue.ToString
            numCtl.DeviceNumMax = displayRangeAttribute.MaximumValue.ToString
            ' Whole numbers only: step 1 and format "#0".
            numCtl.DeviceNumIncrement = "1"
            numCtl.IsValidObject = True
            numCtl.DeviceFormat = "#0"
            numCtl.DeviceData = "0"
            ' The cast requires a NumericTextBoxAndLabel; any other INumericControl throws
            ' InvalidCastException.
            CType(numCtl, NumericTextBoxAndLabel).ResetControlDataDirty()
        End If
    End Sub
    ''' <summary>
    ''' Using the log key, set up the given numeric control
    ''' </summary>
    ''' <param name="hrNumCtl,minNumCtl">the control to set up</param>
    ''' <param name="key">the log key to represent the setting associated with this control</param>
    ''' <remarks>The key is translated to a setting name and a screen object ID.  Those two are then used
    ''' in a query to the data access component.  The return will give the setting attributes that are then
    ''' used to set up the numeric control.</remarks>
    Private Sub SetupTimeControls(ByRef hrNumCtl As INumericControl, ByRef minNumCtl As INumericControl, ByVal key As String)
        Dim settingName As String = Me.App.GetSettingName(key)
        Dim screenObjectID As String = Me.App.GetSettingObjectID(settingName)
        ' set up the control based on the setting 
        ' - value
        ' - min value
        ' - max value
        ' - increment value
        ' - default value
        ' - format
        Dim screenObject As ScreenObjectCollection.ScreenObjectItem = Me.App.Dac.ScreenObjects.Item(screenObjectID, Me.App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active))

        If screenObject IsNot Nothing Then
            Dim elementAttribute As DataLibrary.ElementAttribute = screenObject.ElementAttribute("")
            ' Integer division truncates partial hours, e.g. a maximum of 59999 minutes gives
            ' a maximum of 999 hours.
            hrNumCtl.DeviceNumMax = (CInt(elementAttribute.Maximum.Value) \ 60).ToString 'Note that our max and min are supported in minutes, we need to divide it to show hours
            hrNumCtl.DeviceNumMin = (CInt(elementAttribute.Minimum.Value) \ 60).ToString
            hrNumCtl.DeviceNumIncrement = "1"
            hrNumCtl.IsValidObject = True
            hrNumCtl.DeviceFormat = elementAttribute.NumFormat
            hrNumCtl.DeviceData = "0"
            CType(hrNumCtl, NumericTextBoxAndLabel).ResetControlDataDirty()

            'Setting the screen for min (00..59), note that a devName was created doing that display
            minNumCtl.DeviceNumMax = "59"
            ' The minutes field range is fixed here and does not come from the setting.
            minNumCtl.DeviceNumMin = "0"
            minNumCtl.DeviceNumIncrement = "1"
            minNumCtl.IsValidObject = True
            minNumCtl.DeviceFormat = "#0"
            minNumCtl.DeviceData = "0"
            CType(minNumCtl, NumericTextBoxAndLabel).ResetControlDataDirty()
            elementAttribute = Nothing
        End If
    End Sub
#End Region

End Class
