' Drives a gain-settings screen for two AVR regulators, primary and secondary, along with their
' PID calculator and auto-tune buttons. When the controls refresh, it recomputes the recommended
' Ka for each side and reconciles two secondary gain settings. It then applies the preset chosen
' in each of PIDPriGain and PIDSecGain: a preset row writes Kp, Ki and possibly Kd from one of two
' fixed tables and locks those fields, while the last combo item unlocks them for hand entry. The
' FieldSelection of the IRegulation view of the application decides which table is read and
' whether Kd and Td are editable. Button handlers wired when the controls are generated are
' removed again on close or destroy.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.GlobalData
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports Basler.TracerX
Imports System.Text
Imports Basler.Device.Structures

''' <summary>
''' Gain controller for AF model
''' </summary>
Public Class AFGainController
    Inherits AppController

    ''' <summary>
    ''' Preset rows read when the field selection is Internal. The row is the combo box
    ''' SelectedIndex, and columns 0, 1 and 2 hold the Kp, Ki and Kd strings, which are saved
    ''' unchanged. With twenty rows, valid preset indexes run from 0 through 19.
    ''' </summary>
    Private _GAIN_TABLE(,) As String = _
    {{"42.2", "115.2", "4.433"}, _
    {"66.5", "150.0", "8.75"}, _
    {"87.16", "167.9", "13.67"}, _
    {"104.5", "175.8", "18.96"}, _
    {"119.0", "177.8", "24.5"}, _
    {"131.3", "176.4", "30.22"}, _
    {"141.8", "173.1", "36.06"}, _
    {"150.9", "168.8", "42.0"}, _
    {"158.8", "163.9", "48.01"}, _
    {"165.7", "158.7", "54.08"}, _
    {"171.8", "153.6", "60.2"}, _
    {"177.2", "148.5", "66.35"}, _
    {"182.1", "143.6", "72.54"}, _
    {"186.5", "138.9", "78.75"}, _
    {"190.5", "134.4", "84.98"}, _
    {"194.1", "130.1", "91.23"}, _
    {"197.4", "125.9", "97.5"}, _
    {"200.4", "122.1", "103.8"}, _
    {"203.2", "118.4", "110.1"}, _
    {"205.7", "114.8", "116.4"}}

    ''' <summary>
    ''' Preset rows read for any field selection other than Internal, with the same twenty-by-three
    ''' shape. Its third column is never read, because Kd is only written from a table when the
    ''' selection is Internal, and then the other table is used.
    ''' </summary>
    Private _MAIN_GAIN_TABLE(,) As String = _
    {{"11.80", "42.60", "0.0"}, _
    {"16.45", "52.81", "0.0"}, _
    {"20.33", "59.16", "0.0"}, _
    {"23.62", "63.02", "0.0"}, _
    {"26.43", "65.20", "0.0"}, _
    {"28.87", "66.26", "0.0"}, _
    {"31.00", "66.56", "0.0"}, _
    {"32.88", "66.33", "0.0"}, _
    {"34.56", "65.74", "0.0"}, _
    {"36.06", "64.90", "0.0"}, _
    {"37.40", "63.90", "0.0"}, _
    {"38.62", "62.79", "0.0"}, _
    {"39.73", "61.61", "0.0"}, _
    {"40.74", "60.39", "0.0"}, _
    {"41.67", "59.16", "0.0"}, _
    {"42.52", "57.93", "0.0"}, _
    {"43.31", "56.71", "0.0"}, _
    {"44.04", "55.51", "0.0"}, _
    {"44.71", "54.33", "0.0"}, _
    {"45.34", "53.18", "0.0"}}

    ''' <summary>
    ''' Application object kept by this controller; setting lookups elsewhere go through the
    ''' inherited App property.
    ''' </summary>
    Private WithEvents _app As IApplication
    ''' <summary>
    ''' The same object as _app, viewed as IRegulation; its FieldSelection is read by every preset
    ''' and enable decision.
    ''' </summary>
    Private _regApp As IRegulation

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Both fields are assigned before base initialization runs. DirectCast throws
        ' InvalidCastException if the application does not implement IRegulation.
        _app = app
        _regApp = DirectCast(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' After the base save, a change to AVRSecKa is mirrored into setting key 200010045. StrComp
    ''' compares the texts exactly, so "1.5" against a stored "1.50" counts as a change and is
    ''' written again. Equal text returns without writing, and a failed write is only logged.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSaved(sender, e)

        Dim ctrl As Windows.Forms.Control = CType(sender, Windows.Forms.Control)
        Dim strSettingKey As String = ctrl.Name
        Select Case strSettingKey
            Case "AVRSecKa"
                'Because the Secondary AVR has no Ka parameter, 
                'we have to turn around and store that in Main.
                Dim strCurrentKa As String = App.GetSettingValueByKey("200010045")
                Dim strNewKa As String = ctrl.Text
                If StrComp(strNewKa, strCurrentKa) = 0 Then
                    Return
                End If
                Dim strKey200010045 As String = String.Format("Key: '{0}'; Value: '{1}'", "200010045", strNewKa)
                Dim bSaveOk As Boolean = SaveAndSendDataToDevice(strNewKa, "200010045", True, False)
                If Not bSaveOk Then
                    Log.WarnFormat("SaveAndSendDataToDevice Failed With {0}", strKey200010045)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs once the generated controls exist. Each calculator button's Tag carries its
    ''' SettingGroup, which ClickEvent reads to pick the primary or secondary fields, and both
    ''' buttons share that handler. The auto-tune handler is attached through AutoGenView rather
    ''' than View. Each handler added here is removed again in RemoveEventHandlers.
    ''' </summary>
    Private Sub _AFGainController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' PID Primary Calculate button
        Dim PIDPriGainsCtl = Me.View.ControlTable("PIDPriGain")
        Dim btnPriPID = DirectCast(Me.View.ControlTable("PIDPriCalcButton"), BaslerButton)
        btnPriPID.Text = ml_string(7854, "Primary PID Calculator")
        AddHandler DirectCast(Me.AutoGenView.ControlTable("AutoTune"), BaslerButton).Click, AddressOf AutoTuneButtonHandler
        btnPriPID.Tag = SettingGroup.Primary
        AddHandler btnPriPID.Click, AddressOf ClickEvent

        ' PID Secondary Calculate button
        Dim PIDSecGainsCtl = Me.View.ControlTable("PIDSecGain")
        Dim btnSecPID = DirectCast(Me.View.ControlTable("PIDSecCalcButton"), BaslerButton)
        btnSecPID.Text = ml_string(7855, "Secondary PID Calculator")
        btnSecPID.Tag = SettingGroup.Secondary
        AddHandler btnSecPID.Click, AddressOf ClickEvent

        ' Set up tooltips for recommended Ka
        Dim AVRPriRec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRPriRecommendedKa")
        Dim AVRSecRec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRSecRecommendedKa")
        ' One tooltip text is built and given to both recommended-Ka boxes; the two blank lines
        ' separate the formula from its term definitions.
        Dim builder As New StringBuilder
        builder.Append(ml_string(7900, "Ka ~= Vr /1.35Vp"))
        builder.Append(vbCrLf)
        builder.Append(vbCrLf)
        builder.Append(ml_string(7856, "Vr - No Load Field Voltage"))
        builder.Append(vbCrLf)
        builder.Append(ml_string(7857, "Vp - Operating Power Input Voltage"))
        Me.View.uiToolTipController.SetToolTip(AVRPriRec.TextBox, builder.ToString)
        Me.View.uiToolTipController.SetToolTip(AVRSecRec.TextBox, builder.ToString)
    End Sub

    ''' <summary>
    ''' Make sure that the secondary AVR gains have the same values before
    ''' calculating the Recommended Ka for both primary and secondary.
    ''' </summary>
    Private Sub VerifySecondaryAVRGains()

        'We only need to care about this if we are in doubleRegulation mode.
        Dim configIsSingle As Boolean = _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setup).CCValue <= 5
        ' A Setup collection CCValue of 5 or less is treated as single regulation, and the check
        ' is skipped.
        If configIsSingle Then Return

        Dim sameKd As Double = Convert.ToDouble(App.GetSettingValueByKey("200010041"))
        Dim sameKa As Double = Convert.ToDouble(App.GetSettingValueByKey("200010045"))

        ' Values are compared at three decimals. For example, 2.3456 and 2.345 round to 2.346 and
        ' 2.345, so they differ: the user is told, and "2.346" from key 200010041 is written to
        ' key 200010045.
        If Math.Round(sameKd, 3) <> Math.Round(sameKa, 3) Then
            MsgBox(ml_string(8864, "Please confirm your secondary AVR gains."), MsgBoxStyle.Information)
            Dim strKey200010045 As String = String.Format("Key: '{0}'; Value: '{1}'", "200010045", sameKd)
            Dim bSaveOk As Boolean = SaveAndSendDataToDevice(Math.Round(sameKd, 3).ToString(), "200010045", True, False)
            If Not bSaveOk Then
                log.WarnFormat("SaveAndSendDataToDevice Failed with {0}", strKey200010045)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets some button positions.
    ''' </summary>
    Private Sub LayoutScreen()
        ' PID primary Button Position
        Dim PIDPriGainsCtl = Me.View.ControlTable("PIDPriGain")
        Dim btnPriPID = DirectCast(Me.View.ControlTable("PIDPriCalcButton"), BaslerButton)
        ' Each calculator button is centered on its gain combo box; the second pair reuses the
        ' same two local variables.
        AlignCenters(btnPriPID, PIDPriGainsCtl)
        ' PID Secondary Button Position
        PIDPriGainsCtl = Me.View.ControlTable("PIDSecGain")
        btnPriPID = DirectCast(Me.View.ControlTable("PIDSecCalcButton"), BaslerButton)
        AlignCenters(btnPriPID, PIDPriGainsCtl)

        'Recommended Gains position
        Dim AVRPriRec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRPriRecommendedKa")
        Dim AVRSecRec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRSecRecommendedKa")
        ' Each recommended-Ka box is top-aligned with the Ka box it sits beside.
        AlignTops(AVRPriRec, Me.View.ControlTable("AVRPriKa"))
        AlignTops(AVRSecRec, Me.View.ControlTable("AVRSecKa"))
    End Sub

    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated
        LayoutScreen()
        'Make sure the columns remain fixed.
        CType(View.ControlTable("AVRPri"), IColumnContainer).FreezeRows = True
        CType(View.ControlTable("AVRSec"), IColumnContainer).FreezeRows = True
        CType(View.ControlTable("PIDPri"), IColumnContainer).FreezeRows = True
        CType(View.ControlTable("PIDSec"), IColumnContainer).FreezeRows = True

    End Sub

    Private Sub AFGainController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Order matters here. The recommended Ka and the secondary check read saved settings
        ' first, and only then may SetGainEnable overwrite Kp, Ki and Kd with preset values. Both
        ' recommended values come from the same two settings, so the two boxes differ only in
        ' their base controls' formats.
        CalculateRecommendedKa("AVRPriKa", "AVRPriRecommendedKa")
        CalculateRecommendedKa("AVRSecKa", "AVRSecRecommendedKa")
        VerifySecondaryAVRGains()
        SetGainEnable()
    End Sub

    ''' <summary>Calculates the recommended Ka value.</summary>
    ''' <param name="baseCtlName">name of the base control (Ka or Kaux).</param>
    ''' <param name="calculatedCtlName">name of the control that has the calculated value</param>
    ''' <remarks>
    ''' This calculates the recommended Ka and sets it on the related control, using the
    ''' base control's format.
    ''' </remarks>
    Private Sub CalculateRecommendedKa(ByVal baseCtlName As String, ByVal calculatedCtlName As String)
        Dim calculator As Double
        Dim calculatedControl As NumericTextBoxAndLabel = Me.View.ControlTable(calculatedCtlName)
        Dim baseControl As NumericTextBoxAndLabel = Me.View.ControlTable(baseCtlName)

        ' The ratio of setting 506000001 to 1.35 times setting 500000023; for example, 135 / (1.35
        ' × 50) = 2. Both operands are Double, so a zero divisor yields Infinity or NaN rather
        ' than an exception.
        calculator = CDbl(App.GetSettingValueByKey("506000001")) / _
                     (1.35 * CDbl(App.GetSettingValueByKey("500000023")))

        ' The result takes the Ka box's device format, so it shows the same precision as the value
        ' it sits beside.
        Dim formatStr As String = baseControl.DeviceFormat
        calculatedControl.DeviceData = FormatUtils.Format(calculator, formatStr, "0")
    End Sub

    Protected Overrides Sub ControlClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)
        ' Clicks routed through the base go on to the same handler the calculator buttons are
        ' wired to.
        ClickEvent(sender, e)
    End Sub

    Private Sub ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is BaslerButton Then
            Dim button = DirectCast(sender, BaslerButton)

            ' Only the two calculator buttons act here; any other button falls through with no
            ' effect.
            If button.Name = "PIDPriCalcButton" Or button.Name = "PIDSecCalcButton" Then
                Dim params As New PidParams
                ' The Tag is set when the controls are generated; any value other than Primary
                ' selects the secondary fields.
                params.UnitType = CInt(button.Tag)
                If params.UnitType = SettingGroup.Primary Then
                    ' CType to Single throws if a box holds text that is not a number, before the
                    ' calculator opens.
                    params.Kd = CType(View.ControlTable("AVRPriKd").Text, Single)
                    params.Ka = CType(View.ControlTable("AVRPriKa").Text, Single)
                    params.Ki = CType(View.ControlTable("AVRPriKi").Text, Single)
                    params.Kp = CType(View.ControlTable("AVRPriKp").Text, Single)
                    params.Td = CType(View.ControlTable("AVRPriTd").Text, Single)
                Else
                    params.Kd = CType(View.ControlTable("AVRSecKd").Text, Single)
                    params.Ka = CType(View.ControlTable("AVRSecKa").Text, Single)
                    params.Ki = CType(View.ControlTable("AVRSecKi").Text, Single)
                    params.Kp = CType(View.ControlTable("AVRSecKp").Text, Single)
                    params.Td = CType(View.ControlTable("AVRSecTd").Text, Single)
                End If

                ' After the calculator returns, each value in params is written back only where it
                ' differs from what its field shows.
                LaunchPIDCalculator(params)

                'For AutoGen BaslerNumericTexts, for non-Autogen, tie Basler
                'control changes to gain buffer
                If params.UnitType = SettingGroup.Primary Then
                    SaveAndSendIfChanged("AVRPriKd", params.Kd)
                    SaveAndSendIfChanged("AVRPriKa", params.Ka)
                    SaveAndSendIfChanged("AVRPriKi", params.Ki)
                    SaveAndSendIfChanged("AVRPriKp", params.Kp)
                    SaveAndSendIfChanged("AVRPriTd", params.Td)
                Else
                    SaveAndSendIfChanged("AVRSecKd", params.Kd)
                    SaveAndSendIfChanged("AVRSecKa", params.Ka)
                    SaveAndSendIfChanged("AVRSecKi", params.Ki)
                    SaveAndSendIfChanged("AVRSecKp", params.Kp)
                    SaveAndSendIfChanged("AVRSecTd", params.Td)
                End If
            End If
        End If


    End Sub

    Private Sub SaveAndSendIfChanged(ByRef ctlName As String, ByVal value As Double)
        Dim numericTextBox = CType(View.ControlTable(ctlName), NumericTextBoxAndLabel)
        ' The value is formatted with the box's device format before the comparison, and both
        ' sides are compared as Double. So 1.2 against a shown "1.20" counts as equal, and nothing
        ' is saved.
        Dim newValue = Format(value, numericTextBox.DeviceFormat)
        If CDbl(View.ControlTable(ctlName).Text) = CDbl(newValue) Then Exit Sub
        ' The setting key is derived from the control name via GetSettingKey.
        SaveAndSendDataToDevice(newValue, GetSettingKey(ctlName), True, False)
        'MUST update the control in the base IXSATRO view after the save.
        UpdateSingleControl(numericTextBox, True)
        'Fool the System to save the device.
        If ctlName = "AVRSecKa" Then
            ' For AVRSecKa, the refreshed text is also written under key 200010045, the same key
            ' that ControlSaved and VerifySecondaryAVRGains keep in step.
            SaveAndSendDataToDevice(numericTextBox.Text, "200010045", True, False)
        End If
    End Sub

    Private Sub AutoTuneButtonHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim currentView = Me.View
        ' A fresh auto-tune controller is created for each click and shown as a modal dialog owned
        ' by this view. Using disposes the form when the dialog closes, and the view controls are
        ' then refreshed from the current settings.
        Dim autoTuneController As New AppAutoTuneController
        Dim viewName As String = ml_string(4677, "Auto Tuning")
        autoTuneController.Initialize(App, "", viewName, "AutoTuneView", "AppAutoTuneController")
        Using autoTuneForm = DirectCast(autoTuneController.View, Windows.Forms.Form)
            autoTuneForm.ShowDialog(Me.View)
        End Using
        UpdateViewControls()

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Any combo box change reruns the full enable pass for both sides, not only the side that
        ' changed.
        If TypeOf sender Is IComboBox Then
            SetGainEnable()
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables gain entry inputs
    ''' </summary>
    Private Sub SetGainEnable()
        ' Enable/Disable primary gain controls
        Dim priGain As IComboBox = Me.View.ControlTable("PIDPriGain")
        ' Every item except the last is a preset. With index 0 and an Internal field, Kd, Ki and
        ' Kp become "4.433", "115.2" and "42.2". With another field, Ki and Kp become "42.60" and
        ' "11.80", and Kd keeps its saved value. Each SaveSetting is followed by a refresh of its
        ' control so the box shows the new value.
        If priGain.SelectedIndex < (priGain.Items.Count - 1) Then
            SetEnabled("AVRPriKd", False)
            If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
                ' Kd for AVR is at index 2
                SaveSetting("DecsGains.AvrKdPri", GetGainValue(priGain.SelectedIndex, 2))
                UpdateSingleControl(Me.View.ControlTable("AVRPriKd"), True)
            End If
            ' Ki for AVR is at index 1
            SaveSetting("DecsGains.AvrKiPri", GetGainValue(priGain.SelectedIndex, 1))
            UpdateSingleControl(Me.View.ControlTable("AVRPriKi"), True)
            SetEnabled("AVRPriKi", False)
            SetEnabled("AVRPriKp", False)
            ' Kp for AVR is at index 0
            SaveSetting("DecsGains.AvrKpPri", GetGainValue(priGain.SelectedIndex, 0))
            UpdateSingleControl(Me.View.ControlTable("AVRPriKp"), True)
            SetEnabled("PIDPriCalcButton", False)
            ' AutoTune follows only the primary combo box; the secondary branch never touches it.
            SetEnabled("AutoTune", False)

        Else
            ' The last item unlocks Ki, Kp and the calculator, but unlocks Kd only for an Internal
            ' field.
            If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
                SetEnabled("AVRPriKd", True)
            Else
                SetEnabled("AVRPriKd", False)
            End If
            SetEnabled("AVRPriKi", True)
            SetEnabled("AVRPriKp", True)
            SetEnabled("PIDPriCalcButton", True)
            SetEnabled("AutoTune", True)
        End If
        ' Td editability depends only on the field selection, whatever preset is chosen.
        If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
            SetEnabled("AVRPriTd", True)
        Else
            SetEnabled("AVRPriTd", False)
        End If
        ' Enable/Disable secondary gain controls
        Dim secGain As IComboBox = Me.View.ControlTable("PIDSecGain")
        ' The same rules as the primary side, applied to the secondary settings, fields and
        ' calculator button.
        If secGain.SelectedIndex < (secGain.Items.Count - 1) Then
            SetEnabled("AVRSecKd", False)
            If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
                ' Kd for AVR is at index 2
                SaveSetting("DecsGains.AvrKdSec", GetGainValue(secGain.SelectedIndex, 2))
                UpdateSingleControl(Me.View.ControlTable("AVRSecKd"), True)
            End If
            SetEnabled("AVRSecKi", False)
            ' Ki for AVR is at index 1
            SaveSetting("DecsGains.AvrKiSec", GetGainValue(secGain.SelectedIndex, 1))
            UpdateSingleControl(Me.View.ControlTable("AVRSecKi"), True)
            SetEnabled("AVRSecKp", False)
            ' Kp for AVR is at index 0
            SaveSetting("DecsGains.AvrKpSec", GetGainValue(secGain.SelectedIndex, 0))
            UpdateSingleControl(Me.View.ControlTable("AVRSecKp"), True)
            SetEnabled("PIDSecCalcButton", False)
        Else
            If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
                SetEnabled("AVRSecKd", True)
            Else
                SetEnabled("AVRSecKd", False)
            End If
            SetEnabled("AVRSecKi", True)
            SetEnabled("AVRSecKp", True)
            SetEnabled("PIDSecCalcButton", True)
        End If
        If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
            SetEnabled("AVRSecTd", True)
        Else
            SetEnabled("AVRSecTd", False)
        End If
    End Sub

    ''' <summary>
    ''' Returns gain values per device model
    ''' </summary>
    Private Function GetGainValue(ByVal tableIndex As Integer, ByVal gainIndex As Integer) As String
        Dim val As String
        ' The row is the preset index and the column is the gain slot; an index outside 0 to 19
        ' throws IndexOutOfRangeException.
        If _regApp.FieldSelection = IRegulation.FieldType.Internal Then
            val = _GAIN_TABLE(tableIndex, gainIndex)
        Else
            val = _MAIN_GAIN_TABLE(tableIndex, gainIndex)
        End If
        Return val
    End Function

    Public Overrides Sub ViewClosed()
        ' Both ViewClosed and Destroy call this. RemoveHandler for a handler that is not attached
        ' has no effect, so both paths can run in turn.
        RemoveEventHandlers()
        MyBase.ViewClosed()
    End Sub

    Public Overrides Sub Destroy()
        RemoveEventHandlers()
        MyBase.Destroy()
    End Sub

    Private Sub RemoveEventHandlers()
        ' Each view and button is checked for Nothing before its handler is detached; a missing
        ' view or button is skipped.
        If Me.View IsNot Nothing Then
            If Me.View.ControlTable("PIDPriCalcButton") IsNot Nothing Then
                RemoveHandler DirectCast(Me.View.ControlTable("PIDPriCalcButton"), BaslerButton).Click, AddressOf ClickEvent
            End If
            If Me.View.ControlTable("PIDSecCalcButton") IsNot Nothing Then
                RemoveHandler DirectCast(Me.View.ControlTable("PIDSecCalcButton"), BaslerButton).Click, AddressOf ClickEvent
            End If
            If Me.View.ControlTable("AutoTune") IsNot Nothing Then
                RemoveHandler DirectCast(Me.View.ControlTable("AutoTune"), BaslerButton).Click, AddressOf AutoTuneButtonHandler
            End If
        End If
    End Sub
End Class
