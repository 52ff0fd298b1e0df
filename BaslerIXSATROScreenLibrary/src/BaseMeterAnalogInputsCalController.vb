Imports System.ComponentModel
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

''' <summary>
''' Calibrates the offsets of eight RTD inputs and, optionally, two thermocouples. For each
''' channel the user enters a reference value, and the new offset is worked out from the current
''' offset and the live reading.
''' </summary>
Public MustInherit Class BaseMeterAnalogInputsCalController
    Inherits BaseSettingsController

    Private WithEvents _view As MeterAnalogInputsCalibration

    ''' <summary>
    ''' Override to true if controller is to show thermo couple controls.
    ''' </summary>
    Protected Overridable Property ShowThermoCoupleControls As Boolean
    ''' <summary>
    ''' Index i of each meter key array pairs with index i of its calibration key array and with
    ''' the control for channel i+1. Upload and reset rely on that order.
    ''' </summary>
    Protected Property RTD_MeterKeys As String()
    Protected Property RTD_CalibrationKeys As String()
    Protected Property ThermoMeterKeys As String()
    Protected Property ThermoCalibrationKeys As String()

    Protected Sub New()
        ' Thermocouples are shown unless a derived class turns them off. When they are off,
        ' the thermocouple key arrays are never read.
        ShowThermoCoupleControls = True
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Setup references
        _view = CType(View, MeterAnalogInputsCalibration)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' validate parameters and initialize RTDs
        If RTD_MeterKeys Is Nothing OrElse RTD_MeterKeys.Length < 8 Then
            Throw New ArgumentException("Metering Keys for 8 RTDs are required")
        End If

        If RTD_CalibrationKeys Is Nothing OrElse RTD_CalibrationKeys.Length < 8 Then
            Throw New ArgumentException("Calibration Keys for 8 RTDs are required")
        End If

        With _view
            ' Each channel gets an entry box for the reference value and a live reading. Both
            ' are tied to the meter key and enabled only while the channel's check box is
            ' checked.
            SetupControl(.uiRTD1, RTD_MeterKeys(0), .uiRTD1Enable)
            SetupControl(.uiRTD1Current, RTD_MeterKeys(0), .uiRTD1Enable)

            SetupControl(.uiRTD2, RTD_MeterKeys(1), .uiRTD2Enable)
            SetupControl(.uiRTD2Current, RTD_MeterKeys(1), .uiRTD2Enable)

            SetupControl(.uiRTD3, RTD_MeterKeys(2), .uiRTD3Enable)
            SetupControl(.uiRTD3Current, RTD_MeterKeys(2), .uiRTD3Enable)

            SetupControl(.uiRTD4, RTD_MeterKeys(3), .uiRTD4Enable)
            SetupControl(.uiRTD4Current, RTD_MeterKeys(3), .uiRTD4Enable)

            SetupControl(.uiRTD5, RTD_MeterKeys(4), .uiRTD5Enable)
            SetupControl(.uiRTD5Current, RTD_MeterKeys(4), .uiRTD5Enable)

            SetupControl(.uiRTD6, RTD_MeterKeys(5), .uiRTD6Enable)
            SetupControl(.uiRTD6Current, RTD_MeterKeys(5), .uiRTD6Enable)

            SetupControl(.uiRTD7, RTD_MeterKeys(6), .uiRTD7Enable)
            SetupControl(.uiRTD7Current, RTD_MeterKeys(6), .uiRTD7Enable)

            SetupControl(.uiRTD8, RTD_MeterKeys(7), .uiRTD8Enable)
            SetupControl(.uiRTD8Current, RTD_MeterKeys(7), .uiRTD8Enable)

            ' Is the Thermocouple is active for this model?
            If Me.ShowThermoCoupleControls Then
                If ThermoMeterKeys Is Nothing OrElse ThermoMeterKeys.Length < 2 Then
                    Throw New ArgumentException("Metering Keys for 2 ThermoCouples are required")
                End If

                If ThermoCalibrationKeys Is Nothing OrElse ThermoCalibrationKeys.Length < 2 Then
                    Throw New ArgumentException("Calibration Keys for 2 ThermoCouples are required")
                End If

                SetupControl(.uiThermo1, ThermoMeterKeys(0), .uiThermo1Enable)
                SetupControl(.uiThermo1Current, ThermoMeterKeys(0), .uiThermo1Enable)

                SetupControl(.uiThermo2, ThermoMeterKeys(1), .uiThermo2Enable)
                SetupControl(.uiThermo2Current, ThermoMeterKeys(1), .uiThermo2Enable)
            Else
                ' Reset and upload skip invisible boxes, so hidden thermocouples are never
                ' written.
                .uiThermo1.Visible = False
                .uiThermo1Enable.Visible = False
                .uiThermo1Current.Visible = False
                .uiThermo2.Visible = False
                .uiThermo2Enable.Visible = False
                .uiThermo2Current.Visible = False
            End If
        End With
    End Sub

#Region " Private Event Handlers "

    '-  Handler for resetting controls to defaults
    Private Sub _view_ResetSelectedCalibration(ByVal sender As Object, ByVal e As EventArgs) Handles _view.ResetSelectedCalibration
        ' The caller's pause state is kept and restored in Finally, so real-time polling
        ' resumes only if it was running before.
        Dim pauseRealTimeRequest As Boolean = App.ServiceManager.PauseRealTimeService
        Try
            If App.IsConnected Then
                App.ServiceManager.PauseRealTimeService = True

                Dim values As New ArrayList
                Dim keys As New ArrayList

                With Me._view
                    Dim i As Integer = 0
                    ' i advances for every box, including skipped ones, so
                    ' RTD_CalibrationKeys(i) always matches the box at position i.
                    For Each n As INumericControl In New NumericTextBoxAndLabel() {.uiRTD1, .uiRTD2, .uiRTD3, .uiRTD4, .uiRTD5, .uiRTD6, .uiRTD7, .uiRTD8}
                        If n.Visible And n.Enabled Then
                            keys.Add(RTD_CalibrationKeys(i))
                            values.Add(0)
                        End If
                        i += 1
                    Next n

                    i = 0
                    ' Thermocouple keys are only indexed for visible boxes, which keeps a
                    ' hidden thermocouple setup from touching them.
                    For Each n As INumericControl In New NumericTextBoxAndLabel() {.uiThermo1, .uiThermo2}
                        If n.Visible And n.Enabled Then
                            keys.Add(ThermoCalibrationKeys(i))
                            values.Add(0)
                        End If
                        i += 1
                    Next n
                End With

                ' If every channel is disabled, nothing is sent.
                If keys.Count > 0 Then
                    App.SaveAndSendDataToDevice(values, keys, CType(Me._view, ContainerControl), ml_string(4153, "Sending Calibration Data"), True, False, False, True, True, True)
                End If
            End If
        Finally
            App.ServiceManager.PauseRealTimeService = pauseRealTimeRequest
        End Try
    End Sub

    '-  Handler for uploading data to control
    Private Sub UploadData_Click() Handles _view.UploadDataClicked
        Dim pauseRealTimeRequest As Boolean = App.ServiceManager.PauseRealTimeService
        Try
            If App.IsConnected Then
                App.ServiceManager.PauseRealTimeService = True

                Dim values As New ArrayList
                Dim keys As New ArrayList

                ' This returns one entry per visible channel, in the same order as the boxes
                ' collected below.
                Dim currentCalData As List(Of Double) = GetCurrentCalibrationData()
                Dim textBoxes As New List(Of INumericControl)

                ' get a list of all of the calibration text boxes that are being displayed
                With Me._view
                    For Each n As INumericControl In New NumericTextBoxAndLabel() {.uiRTD1, .uiRTD2, .uiRTD3, .uiRTD4, .uiRTD5, .uiRTD6, .uiRTD7, .uiRTD8, .uiThermo1, .uiThermo2}
                        If n.Visible Then
                            textBoxes.Add(n)
                        End If
                    Next

                    ' The keys hold the RTD keys, plus the thermocouple keys only when those
                    ' boxes are visible. This keeps them the same length and order as the box
                    ' list and the calibration data.
                    keys.AddRange(RTD_CalibrationKeys)
                    If Me.ShowThermoCoupleControls Then
                        keys.AddRange(ThermoCalibrationKeys)
                    End If
                End With

                ' keys is replaced with only the enabled channels' keys, parallel to values.
                CalculateValues(textBoxes, currentCalData, values, keys)


                If keys.Count > 0 Then
                    App.SaveAndSendDataToDevice(values, keys, CType(Me._view, ContainerControl), ml_string(4153, "Sending Calibration Data"), True, False, False, True, True, True)
                End If
            Else
                System.Windows.Forms.MessageBox.Show(ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), ml_string(534, "Upload Failed"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Errors are logged but not shown to the user. The pause state is still restored.
            Log.Error(ex)
        Finally
            App.ServiceManager.PauseRealTimeService = pauseRealTimeRequest
        End Try
    End Sub

    '-  Handler for validating a text box entry
    Private Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _view.NumericTextBoxValidating
        Dim ctl = CType(sender, NumericTextBoxAndLabel)

        ShowErrorProvider(ctl, "")

        ' An empty box is treated as zero and validated again, so upload never sees a blank
        ' entry.
        If ctl.Text = "" Then
            ' if there is no data in the control, set it to zero
            ctl.Text = "0"
            ctl.ValidateData(e)
        End If

    End Sub

#End Region

#Region " Helper Methods "

    '- Helper for setting up a control on the the screen
    Private Sub SetupControl(ByVal numCtl As NumericTextBoxAndLabel, ByVal key As String, ByVal enable As CheckBox)
        '- Lookup some information about this control
        Dim settingName As String = App.GetSettingName(key)
        Dim screenObjectID As String = App.GetSettingObjectID(settingName)

        Dim item As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(screenObjectID, App.ActiveCCData)

        For Each elementAttribute As ElementAttribute In item.ElementAttributes
            ' An attribute without limits gets ±9999999, so the box always has a range to
            ' check against.
            If Not elementAttribute.Maximum.HasValue Then elementAttribute.Maximum = 9999999
            If Not elementAttribute.Minimum.HasValue Then elementAttribute.Minimum = -9999999

            numCtl.ElementAttributes.Add(elementAttribute.ConfigurationMembership, elementAttribute)
        Next elementAttribute

        '-  Set the configuration level for the controls
        numCtl.SetConfigurationMembership(App.GetConfigurationMembership(settingName, item.ElementAttributeName))
        '-  to set the DataBinding, we first need to set the device data
        numCtl.DeviceData = "0"

        '-  Set and reset the data binding for Gain control
        numCtl.IsValidObject = True
        ' Marks the zero just set as not edited.
        numCtl.ResetControlDataDirty()

        ' The check box state drives which channels reset and upload include.
        numCtl.DataBindings.Add("Enabled", enable, "Checked")
        numCtl.UseSideLabel = True
        ' The unit moves to the side label, and the description is cleared.
        numCtl.SideDescription = numCtl.Unit
        numCtl.HideUnit = True
        numCtl.Description = String.Empty
    End Sub

    '- Helper for setting up a control on the the screen
    Private Sub SetupControl(ByVal ctl As BaslerMeterValue, ByVal key As String, ByVal enable As CheckBox)
        '- Lookup some information about this control
        Dim settingName As String = App.GetSettingName(key)
        Dim screenObjectID As String = App.GetSettingObjectID(settingName)

        Dim item As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(screenObjectID, App.ActiveCCData)

        For Each elementAttribute As ElementAttribute In item.ElementAttributes
            ctl.ElementAttributes.Add(elementAttribute.ConfigurationMembership, elementAttribute)
        Next elementAttribute

        '-  Set the configuration level for the controls
        ctl.SetConfigurationMembership(App.GetConfigurationMembership(settingName, item.ElementAttributeName))

        ctl.UpdateValue(App.GetRTSettingValueByKey(key), True)
        ctl.DataBindings.Add("Enabled", enable, "Checked")
    End Sub

    ''' <summary>
    ''' Read the current calibration data for the AI values; adds the default calibration value read
    ''' </summary>
    ''' <returns>List of AI cal values</returns>
    ''' <remarks></remarks>
    Private Function GetCurrentCalibrationData() As List(Of Double)
        ' Allocate arrays for keys and values returned
        Dim keys As New ArrayList
        Dim metKeys As New List(Of String)
        Dim values As New List(Of Double)

        keys.AddRange(RTD_CalibrationKeys)
        metKeys.AddRange(RTD_MeterKeys)
        If Me.ShowThermoCoupleControls Then
            keys.AddRange(ThermoCalibrationKeys)
            metKeys.AddRange(ThermoMeterKeys)
        End If

        ' Read the current AI calibration data and current value from the device
        Dim rtds = App.ReadDataFromDevice(keys, ml_string(4156, "Reading Current Analog Input Calibration Data"))

        ' Read results are taken to be in the order of keys, so rtds(i) pairs with metKeys(i).
        For i As Integer = 0 To rtds.Length - 1
            Dim settingName As String = App.GetSettingName(metKeys(i))

            Try
                ' This stores the present offset plus the present reading. For example, an
                ' offset of 2.0 and a reading of 77.0 give 79.0.
                values.Add(CDbl(rtds(i).Value) + CDbl(App.GetRTSettingValue(settingName)))
            Catch ex As OverflowException
                ' A value that overflows or cannot be parsed counts as 0.0, so later entries
                ' keep their positions.
                values.Add(0.0)
            Catch ex As FormatException
                values.Add(0.0)
            End Try

        Next

        Return values
    End Function

    ''' <summary>
    ''' Calculates setting values for scaling to Set Points defined by user.
    ''' </summary>
    ''' <remarks>
    ''' When the user clicks the upload button, this method should be called to calculate
    ''' correct settings and relay then to the main application.  If the data is valid then
    ''' the main application write the values to the device and confirms the values based on the display
    ''' unit settings.
    ''' </remarks>
    Private Sub CalculateValues(ByVal textBoxes As List(Of INumericControl), ByVal currentCalData As List(Of Double), ByVal values As ArrayList, ByRef keys As ArrayList)
        Dim newKeys As New ArrayList
        ' Caculate the new offset by reading the text boxes and subtracting the device digitized value
        Dim i As Integer = 0
        ' i is the position in textBoxes, which matches currentCalData and keys only because
        ' all three include or omit the thermocouples together.
        For Each ctl As NumericTextBoxAndLabel In textBoxes
            If ctl.Enabled Then
                ' New offset = offset + reading − entered value. For example, 79.0 − 75.0 =
                ' 4.0.
                Dim calValue = currentCalData(i) - CDbl(ctl.DeviceData)

                ' Apply limits if needed
                Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.Dac.GetWorkObject(keys(i), App.ActiveCCData)
                ' The result is clamped to the calibration setting's limits where they exist.
                ' For example, 12.0 with a maximum of 10.0 is sent as 10.0.
                If workObject IsNot Nothing AndAlso workObject.ElementAttribute("") IsNot Nothing Then
                    If workObject.ElementAttribute("").Maximum.HasValue Then calValue = Math.Min(calValue, workObject.ElementAttribute("").Maximum.Value)
                End If
                If workObject IsNot Nothing AndAlso workObject.ElementAttribute("") IsNot Nothing Then
                    If workObject.ElementAttribute("").Minimum.HasValue Then calValue = Math.Max(calValue, workObject.ElementAttribute("").Minimum.Value)
                End If

                ' Disabled channels add nothing, so values and newKeys stay parallel.
                values.Add(calValue)
                newKeys.Add(keys(i))
            End If
            i += 1
        Next
        ' The caller's list is replaced, because keys is passed ByRef.
        keys = newKeys
    End Sub

#End Region

End Class
