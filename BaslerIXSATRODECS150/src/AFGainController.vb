' Drives the voltage regulator gain screen for the primary and secondary setting groups. Picking a
' preset row in a gain combo saves that row's Kp, Ki and Kd from _GAIN_TABLE; picking the combo's
' last item unlocks the gain fields for manual entry. Each PID calculator button carries its
' setting group in Tag. ClickEvent reads the five current values, runs the calculator and sends
' back only those that changed. On every control refresh, both recommended Ka boxes are recomputed
' from two stored settings and field enable state is re-derived from each combo, while handlers
' attached after auto-generation are detached again on ViewClosed or Destroy.
Imports System.Text
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class AFGainController
    Inherits AppController

    Private WithEvents _app As MainLibrary.IApplication

    ''' <summary>
    ''' Twenty preset rows, addressed directly by the combo's SelectedIndex. Column 0 is saved as
    ''' Kp, column 1 as Ki and column 2 as Kd, as the strings shown. For example, index 0 on the
    ''' primary combo saves Kp 42.2, Ki 115.2 and Kd 4.433.
    ''' </summary>
    Private _GAIN_TABLE(, ) As String = New String(,) _
{
{"42.2", "115.2", "4.433"}, _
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

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._app = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub _AFGainController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim pidPriGain As Control = Me.View.ControlTable("PIDPriGain")
        Dim pidPriInit As BaslerButton = Me.View.ControlTable("PIDPriCalcButton")
        pidPriInit.Text = MLString.ml_string(4927, "Primary PID Calculator")
        ' This subscription and the two calculator Click subscriptions are the ones
        ' RemoveEventHandlers takes off again.
        AddHandler DirectCast(AutoGenView.ControlTable("AutoTune"), BaslerButton).Click, AddressOf AutoTuneButtonHandler
        pidPriInit.Tag = SettingGroup.PrimarySettings
        AddHandler pidPriInit.Click, AddressOf Me.ClickEvent

        Dim pidSecGain As Control = Me.View.ControlTable("PIDSecGain")
        Dim pidSecInit As BaslerButton = Me.View.ControlTable("PIDSecCalcButton")
        pidSecInit.Text = MLString.ml_string(4928, "Secondary PID Calculator")
        pidSecInit.Tag = SettingGroup.SecondarySettings
        AddHandler pidSecInit.Click, AddressOf Me.ClickEvent

        Dim pri As NumericTextBoxAndLabel = Me.View.ControlTable("AVRPriRecommendedKa")
        Dim sec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRSecRecommendedKa")

        'Add tooltip to reference label for Recommended Ka
        Dim tip As StringBuilder = New StringBuilder
        tip.Append(MLString.ml_string(4944, "Ka ~= Vr /1.35Vp"))
        tip.Append(vbCrLf)
        tip.Append(vbCrLf)
        tip.Append(MLString.ml_string(4945, "Vr - No Load Field Voltage"))
        tip.Append(vbCrLf)
        tip.Append(MLString.ml_string(4929, "Vp - Operating Power Input Voltage"))

        ' A single tooltip string serves both recommended Ka boxes, since both are computed from
        ' the same two settings.
        Me.View.uiToolTipController.SetToolTip(pri.TextBox, tip.ToString)
        Me.View.uiToolTipController.SetToolTip(sec.TextBox, tip.ToString)

    End Sub

    ''' <summary>
    ''' Centres each calculator button on its gain combo and aligns each recommended Ka box with the
    ''' top of the Ka box beside it.
    ''' </summary>
    Private Sub LayoutScreen()
        Dim pidPriGain As Control = Me.View.ControlTable("PIDPriGain")
        Dim pidPriInit As BaslerButton = Me.View.ControlTable("PIDPriCalcButton")
        Me.AlignCenters(pidPriInit, pidPriGain)


        Dim pidSecGain As Control = Me.View.ControlTable("PIDSecGain")
        Dim pidSecInit As BaslerButton = Me.View.ControlTable("PIDSecCalcButton")
        Me.AlignCenters(pidSecInit, pidSecGain)


        Dim pri As NumericTextBoxAndLabel = Me.View.ControlTable("AVRPriRecommendedKa")
        Dim sec As NumericTextBoxAndLabel = Me.View.ControlTable("AVRSecRecommendedKa")
        Me.AlignTops(pri, Me.View.ControlTable("AVRPriKa"))
        Me.AlignTops(sec, Me.View.ControlTable("AVRSecKa"))

    End Sub

    ''' <summary>
    ''' Runs layout first, then freezes rows in the AVR and PID column containers of both groups.
    ''' </summary>
    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated
        LayoutScreen()
        DirectCast(Me.View.ControlTable("AVRPri"), IColumnContainer).FreezeRows = True
        DirectCast(Me.View.ControlTable("AVRSec"), IColumnContainer).FreezeRows = True
        DirectCast(Me.View.ControlTable("PIDPri"), IColumnContainer).FreezeRows = True
        DirectCast(Me.View.ControlTable("PIDSec"), IColumnContainer).FreezeRows = True

    End Sub

    ''' <summary>
    ''' After each control refresh, recomputes both recommended Ka values and re-derives enable
    ''' state from each combo. A screen loaded from the device therefore shows editable gains only
    ''' when its combo is on the last item.
    ''' </summary>
    Private Sub AFGainController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CalculateRecommendedKa("AVRPriKa", "AVRPriRecommendedKa")
        CalculateRecommendedKa("AVRSecKa", "AVRSecRecommendedKa")

        ' Applies the same rule as ControlSelectedIndexChanged: any index below the last item is a
        ' preset, so the manual gain fields are locked.
        Dim combo As IComboBox = CType(Me.View.ControlTable("PIDPriGain"), IComboBox)

        'Read Gains
        If combo.SelectedIndex < combo.Items.Count - 1 Then
            SetGainEnable(combo.Name, False)
        Else
            SetGainEnable(combo.Name, True)
        End If

        combo = CType(Me.View.ControlTable("PIDSecGain"), IComboBox)

        'Read Gains
        If combo.SelectedIndex < combo.Items.Count - 1 Then
            SetGainEnable(combo.Name, False)
        Else
            SetGainEnable(combo.Name, True)
        End If

    End Sub

    ''' <summary>
    ''' Computes Ka = Vr / (1.35 × Vp) from settings 506000001 and 500000023, the keys AppCommonKeys
    ''' names RatedFieldVNoLoad and RatedOperatingPowerInput. For example, 60 and 120 give 60 / 162
    ''' ≈ 0.37.
    ''' </summary>
    Private Sub CalculateRecommendedKa(ByVal baseCtlName As String, ByVal calculatedCtlName As String)
        Dim recommendedKa As NumericTextBoxAndLabel = Me.View.ControlTable(calculatedCtlName)
        Dim baseKa As NumericTextBoxAndLabel = Me.View.ControlTable(baseCtlName)

        Dim dRecommendedKa As Double
        Dim sFormat As String

        ' The division is done in Double, so a power input of zero yields Infinity rather than an
        ' exception.
        dRecommendedKa = CDbl(App.GetSettingValueByKey("506000001")) / (1.35 * CDbl(App.GetSettingValueByKey("500000023")))

        ' Uses the neighbouring Ka box's device format, so the recommended value is shown at that
        ' box's precision.
        sFormat = baseKa.DeviceFormat
        recommendedKa.DeviceData = FormatUtils.Format(dRecommendedKa, sFormat, "0")

    End Sub

    ''' <summary>
    ''' Passes clicks that arrive through base control-click handling on to ClickEvent, which also
    ''' receives the direct Click subscriptions of the two calculator buttons.
    ''' </summary>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)
        ClickEvent(sender, e)
    End Sub
    ''' <summary>
    ''' Acts only on the two calculator buttons. Current values are parsed from the text boxes as
    ''' Single, so empty or non-numeric text throws InvalidCastException before the calculator
    ''' opens.
    ''' </summary>
    Private Sub ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is BaslerButton Then
            Dim ctrl As BaslerButton = CType(sender, BaslerButton)
            Select Case ctrl.Name
                Case "PIDPriCalcButton", "PIDSecCalcButton"
                    Dim pidVals As New PidParams
                    pidVals.UnitType = ctrl.Tag
                    If pidVals.UnitType = SettingGroup.PrimarySettings Then
                        pidVals.Kd = CType(Me.View.ControlTable("AVRPriKd").Text, Single)
                        pidVals.Ka = CType(Me.View.ControlTable("AVRPriKa").Text, Single)
                        pidVals.Ki = CType(Me.View.ControlTable("AVRPriKi").Text, Single)
                        pidVals.Kp = CType(Me.View.ControlTable("AVRPriKp").Text, Single)
                        pidVals.Td = CType(Me.View.ControlTable("AVRPriTd").Text, Single)
                    Else
                        pidVals.Kd = CType(Me.View.ControlTable("AVRSecKd").Text, Single)
                        pidVals.Ka = CType(Me.View.ControlTable("AVRSecKa").Text, Single)
                        pidVals.Ki = CType(Me.View.ControlTable("AVRSecKi").Text, Single)
                        pidVals.Kp = CType(Me.View.ControlTable("AVRSecKp").Text, Single)
                        pidVals.Td = CType(Me.View.ControlTable("AVRSecTd").Text, Single)
                    End If
                    ' The save step below reads pidVals after the calculator returns and sends
                    ' each field only if it differs from what the screen shows.
                    LaunchPIDCalculator(pidVals)

                    'Save Data
                    If pidVals.UnitType = SettingGroup.PrimarySettings Then
                        SaveAndSendIfChanged("AVRPriKd", pidVals.Kd)
                        SaveAndSendIfChanged("AVRPriKa", pidVals.Ka)
                        SaveAndSendIfChanged("AVRPriKi", pidVals.Ki)
                        SaveAndSendIfChanged("AVRPriKp", pidVals.Kp)
                        SaveAndSendIfChanged("AVRPriTd", pidVals.Td)
                    Else
                        SaveAndSendIfChanged("AVRSecKd", pidVals.Kd)
                        SaveAndSendIfChanged("AVRSecKa", pidVals.Ka)
                        SaveAndSendIfChanged("AVRSecKi", pidVals.Ki)
                        SaveAndSendIfChanged("AVRSecKp", pidVals.Kp)
                        SaveAndSendIfChanged("AVRSecTd", pidVals.Td)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rounds value to the control's DeviceFormat before comparing, so changes smaller than the
    ''' displayed precision are not sent. This also absorbs Single-to-Double widening, where 4.433
    ''' becomes about 4.4330000877. If DeviceFormat were "0.0", 12.34 would become "12.3" and
    ''' nothing would be sent while the box shows 12.3.
    ''' </summary>
    Private Sub SaveAndSendIfChanged(ByRef ctlName As String, ByVal value As Double)
        Dim numeric As NumericTextBoxAndLabel = View.ControlTable(ctlName)
        Dim stringVal As String = Format(value, numeric.DeviceFormat)
        If CDbl(View.ControlTable(ctlName).Text) <> CDbl(stringVal) Then
            SaveAndSendDataToDevice(stringVal, GetSettingKey(ctlName), True, False)
            Me.UpdateSingleControl(numeric, True)
        End If
    End Sub

    ''' <summary>
    ''' Shows the auto-tune view as a modal dialog owned by this view. The Using block disposes the
    ''' form once it closes, and UpdateViewControls then reloads this screen's controls.
    ''' </summary>
    Private Sub AutoTuneButtonHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim currentView As IView = Me.View
        Dim uc As New AutoTuneController
        Dim autoTuneText As String = "Auto Tuning"
        CType(uc, BaseMeterController).Initialize(Me.App, "", autoTuneText, "AutoTuneView", "AutoTuneController")
        Using autoTuneForm = CType(CType(uc, BaseController).View, Form)
            autoTuneForm.ShowDialog(Me.View)
        End Using
        UpdateViewControls()
    End Sub

    ''' <summary>
    ''' A preset pick saves Kd, Ki and Kp from the selected table row, refreshing each control right
    ''' after its setting is saved, and then locks the manual fields. Picking the last item only
    ''' unlocks them. Every combo not named PIDPriGain takes the secondary branch.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is IComboBox Then
            Dim combo As IComboBox = CType(sender, IComboBox)
            'Read Gains
            If combo.SelectedIndex < combo.Items.Count - 1 Then
                If combo.Name = "PIDPriGain" Then
                    SaveSetting("DecsGains.AvrKdPri", _GAIN_TABLE(combo.SelectedIndex, 2))
                    UpdateSingleControl(View.ControlTable("AVRPriKd"), True)
                    SaveSetting("DecsGains.AvrKiPri", _GAIN_TABLE(combo.SelectedIndex, 1))
                    UpdateSingleControl(View.ControlTable("AVRPriKi"), True)
                    SaveSetting("DecsGains.AvrKpPri", _GAIN_TABLE(combo.SelectedIndex, 0))
                    UpdateSingleControl(View.ControlTable("AVRPriKp"), True)
                Else
                    SaveSetting("DecsGains.AvrKdSec", _GAIN_TABLE(combo.SelectedIndex, 2))
                    UpdateSingleControl(View.ControlTable("AVRSecKd"), True)
                    SaveSetting("DecsGains.AvrKiSec", _GAIN_TABLE(combo.SelectedIndex, 1))
                    UpdateSingleControl(View.ControlTable("AVRSecKi"), True)
                    SaveSetting("DecsGains.AvrKpSec", _GAIN_TABLE(combo.SelectedIndex, 0))
                    UpdateSingleControl(View.ControlTable("AVRSecKp"), True)
                End If
                SetGainEnable(combo.Name, False)
            Else
                SetGainEnable(combo.Name, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' True enables the named group's three gain fields and its calculator button. AutoTune follows
    ''' only the primary combo and is also kept disabled while Decs150 reports USB power mode.
    ''' </summary>
    Private Sub SetGainEnable(ByVal controlName As String, ByVal state As Boolean)

        If controlName = "PIDPriGain" Then
            Dim autoTuneEnabled As Boolean = state AndAlso Not Decs150.DeviceInUsbPowerMode()
            SetEnabled("AVRPriKp", state)
            SetEnabled("AVRPriKi", state)
            SetEnabled("AVRPriKd", state)
            SetEnabled("PIDPriCalcButton", state)
            SetEnabled("AutoTune", autoTuneEnabled)
        Else
            SetEnabled("AVRSecKp", state)
            SetEnabled("AVRSecKi", state)
            SetEnabled("AVRSecKd", state)
            SetEnabled("PIDSecCalcButton", state)
        End If

    End Sub

    Public Overrides Sub ViewClosed()
        RemoveEventHandlers()
        MyBase.ViewClosed()
    End Sub

    Public Overrides Sub Destroy()
        RemoveEventHandlers()
        MyBase.Destroy()
    End Sub

    ''' <summary>
    ''' Checks each lookup for Nothing before detaching. RemoveHandler on a delegate that is not
    ''' attached does nothing, so running this from both ViewClosed and Destroy raises no error.
    ''' </summary>
    Private Sub RemoveEventHandlers()
        If Me.View IsNot Nothing Then
            If Me.View.ControlTable("PIDPriCalcButton") IsNot Nothing Then
                Dim ctrlPriPID As BaslerButton = DirectCast(Me.View.ControlTable("PIDPriCalcButton"), BaslerButton)
                RemoveHandler ctrlPriPID.Click, AddressOf Me.ClickEvent
            End If

            If Me.View.ControlTable("PIDSecCalcButton") IsNot Nothing Then
                Dim ctrlSecPID As BaslerButton = DirectCast(Me.View.ControlTable("PIDSecCalcButton"), BaslerButton)
                RemoveHandler ctrlSecPID.Click, AddressOf Me.ClickEvent
            End If

            If Me.View.ControlTable("AutoTune") IsNot Nothing Then
                Dim autoTune As BaslerButton = DirectCast(Me.View.ControlTable("AutoTune"), BaslerButton)
                RemoveHandler autoTune.Click, AddressOf AutoTuneButtonHandler
            End If

        End If
    End Sub
End Class
