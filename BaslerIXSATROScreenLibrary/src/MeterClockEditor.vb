' A form for setting a device's real-time clock. The clock value can come from the PC, be entered
' by hand, or be entered by hand and keep ticking. Initialize must run first: it stores the
' application object that the upload handler relies on, fills the pickers and starts a one-second
' timer. Each timer tick rewrites the pickers according to the selected clock source. The upload
' handler sends the date and time parts as six separate settings, and closing the form stops the
' timer.
Imports Timer = System.Timers.Timer
Imports Basler.TracerX

Public Class MeterClockEditor
    Private ReadOnly log As Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.MeterClockEditor")
    ''' <summary>
    ''' Set only by Initialize. If the upload button is clicked before that, the resulting exception
    ''' is caught, logged and reported as a failed upload.
    ''' </summary>
    Private _app As IXSATRO.MainLibrary.IApplication
    ''' <summary>
    ''' The manual-update branch of the Elapsed handler advances the clock by this same Interval, so
    ''' the shown time moves at real speed.
    ''' </summary>
    Private WithEvents _clockTimer As New Timer(1000)

    ''' <summary>
    ''' Initialize data for the Meter Clock Editor
    ''' </summary>
    Public Sub Initialize(ByVal rtDate As Date, ByVal rtTime As Date, ByVal app As MainLibrary.IApplication)
        ' Errors are logged and not rethrown, so a failure here can leave the timer stopped.
        Try
            _app = app
            uiDate.Value = rtDate
            uiTime.Value = rtTime
            ' The timer raises Elapsed through this form, so the handler runs on the UI thread
            ' and can write the pickers directly.
            _clockTimer.SynchronizingObject = Me
            _clockTimer.Start()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUploadData.Click
        Try
            If _app.IsConnected Then
                ' The Finally block re-enables the form on every exit path, including the early
                ' Return and any exception.
                Me.Enabled = False

                Dim data As New ArrayList
                Dim dataKeys As New ArrayList
                Dim dataTypes As New ArrayList

                ' Two-digit year, so 2024 is sent as "24". The other parts are unpadded, so March
                ' is sent as "3".
                data.Add(Format(uiDate.Value, "yy"))
                data.Add(uiDate.Value.Month.ToString())
                data.Add(uiDate.Value.Day.ToString())
                data.Add(uiTime.Value.Hour.ToString())
                data.Add(uiTime.Value.Minute.ToString())
                data.Add(uiTime.Value.Second.ToString())

                ' {yy, mm, dd, hh:mm:ss}
                With _app.CommonKeys
                    ' The keys, values and types lists are parallel: index i in each describes the
                    ' same setting, so the order here must match the data order above.
                    dataKeys.Add(.ClockYear)
                    dataKeys.Add(.ClockMonth)
                    dataKeys.Add(.ClockDay)
                    dataKeys.Add(.ClockHour)
                    dataKeys.Add(.ClockMinute)
                    dataKeys.Add(.ClockSecond)
                    dataTypes.Add(_app.GetSettingDataType(.ClockYear))
                    dataTypes.Add(_app.GetSettingDataType(.ClockMonth))
                    dataTypes.Add(_app.GetSettingDataType(.ClockDay))
                    dataTypes.Add(_app.GetSettingDataType(.ClockHour))
                    dataTypes.Add(_app.GetSettingDataType(.ClockMinute))
                    dataTypes.Add(_app.GetSettingDataType(.ClockSecond))
                End With

                ' If any key fails the access check and the login prompt does not grant access,
                ' nothing is sent.
                For Each settingKey As String In dataKeys
                    'we need permission to edit these keys
                    If Not _app.Security.IsValidEditKey(settingKey) Then
                        'do we have access for the required access level
                        If Not _app.Security.PromptUntilRequiredAccess(_app.GetSettingWriteAccess(settingKey), MLString.ml_string(4187, "Log in"), Me, False, Nothing, Nothing) Then
                            MessageBox.Show(MLString.ml_string(530, "Error occured while saving Real Time Clock settings.  These settings were " & _
                                                 "not saved in the device."), MLString.ml_string(531, "Save Setting Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return
                        End If
                    End If
                Next

                ' The toggle-switch bypass is requested only for the MC product type.
                Dim bypassToggleSwitch As Boolean = (_app.ProgramData.DeviceType = DeviceLibrary.IDeviceData.ProductTypes.MC)

                Dim rp As New Communications.RequestParameters(MLString.ml_string(532, "Sending Real Time Clock Settings"), dataKeys, data, dataTypes, 5000, True)
                Dim reqArgs As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)
                Dim sArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, bypassToggleSwitch, False, False)

                ' DirectCast throws if the protocol is not a BaseBEProtocol, and the Catch below
                ' reports that as a failed upload.
                If Not DirectCast(_app.ServiceManager.Protocol, DeviceLibrary.BaseBEProtocol).RequestEditKey(reqArgs, sArgs, False, True, Nothing) Then
                    MessageBox.Show(MLString.ml_string(533, "An error occur while trying to upload settings"), MLString.ml_string(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            log.Error(ex)
            MessageBox.Show(MLString.ml_string(533, "An error occur while trying to upload settings"), MLString.ml_string(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Clock Timer event
    ''' As long as the "Manual Set and Update" is selected
    ''' we will update the Meter Clock
    ''' </summary>
    Private Sub _clockTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _clockTimer.Elapsed
        ' PC time takes precedence over both manual options.
        If uiUsePcTime.Checked Then
            uiTime.Value = Date.Now
            uiDate.Value = Date.Now
        ElseIf Not uiManualSet.Checked AndAlso uiManualSetAndUpdate.Checked Then
            ' Rebuilds one value from the date picker's day and the time picker's clock time,
            ' dropping milliseconds. For example, 23:59:59 on 31 Dec plus 1000 ms gives 00:00:00
            ' on 1 Jan, so writing it to both pickers rolls the date over.
            Dim dt As Date = New Date(uiDate.Value.Year, uiDate.Value.Month, uiDate.Value.Day, uiTime.Value.Hour, uiTime.Value.Minute, uiTime.Value.Second)
            dt = dt.AddMilliseconds(_clockTimer.Interval)
            uiTime.Value = dt
            uiDate.Value = dt
        End If
    End Sub

    Private Sub uiUsePcTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUsePcTime.CheckedChanged
        ClockSourceChanged()
    End Sub
    ''' <summary>
    ''' The pickers are locked while PC time is selected, because each tick would overwrite any
    ''' edit.
    ''' </summary>
    Private Sub ClockSourceChanged()
        If uiUsePcTime.Checked Then
            uiTime.Enabled = False
            uiDate.Enabled = False
        Else
            uiTime.Enabled = True
            uiDate.Enabled = True
        End If
    End Sub

    Private Sub MeterClockEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the timer so that no further Elapsed events write to the pickers while the form
        ' closes.
        _clockTimer.Enabled = False
    End Sub
End Class
