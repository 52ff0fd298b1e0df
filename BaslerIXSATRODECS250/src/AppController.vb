' Base class for this application's settings controllers, built on BaseSettingsController.
' Initialize stores the application as the device interface before handing off to the base.
' ModeChanged enables or disables every control in the group box that holds a mode selector, and
' applies an extra timing-mode rule to the view named FieldOCView. The class also opens the
' pole-ratio and PID calculator dialogs modally and writes their results back, and it chooses
' per-unit or primary display units from an application setting.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.AutoComponents
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public MustInherit Class AppController
    Inherits BaseSettingsController

    Protected PercentOfRatedFormat As String = MLString.ml_string(8596, "% of rated")
    Protected PrimaryUnitFormat As String = MLString.ml_string(8540, "Primary {0}")
    Protected PerUnitFormat As String = MLString.ml_string(7391, "Per Unit")

    Private _decs250 As IDECS_250

    Public Enum ProtectionStatus
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum TimingMode
        Definite = 0
        Inverse = 1
    End Enum

    Friend Property Decs250 As IDECS_250
        Get
            Return _decs250
        End Get
        Set(value As IDECS_250)
            _decs250 = value
        End Set
    End Property

    Public Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, usesSettingGroups As Boolean, viewName As String, controllerName As String)
        ' Set before the base call, so any code reached from MyBase.Initialize already finds
        ' Decs250 assigned.
        Decs250 = app
        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
    End Sub

    Protected Sub PrimaryModeChanged()
        ModeChanged("PrimaryMode")
    End Sub

    Protected Sub SecondaryModeChanged()
        ModeChanged("SecondaryMode")
    End Sub

    Protected Sub ModeChanged()
        ModeChanged("Mode")
    End Sub

    Protected Sub PrimaryTimingModeChanged()
        ModeChanged("PrimaryTimingMode")
    End Sub

    Protected Sub SecondaryTimingModeChanged()
        ModeChanged("SecondaryTimingMode")
    End Sub

    ''' <summary>
    ''' The mode argument is a control name. The parent's Name is looked up in the same ControlTable
    ''' and cast to GroupBox, so the selector must sit directly inside a GroupBox registered there.
    ''' Selector index 0 means disabled, and every sibling except Mode, PrimaryMode and
    ''' SecondaryMode is set to match; the selectors themselves stay untouched so the user can
    ''' switch back.
    ''' </summary>
    Protected Sub ModeChanged(ByVal mode As String)
        Dim modeCtrl As Control = View.ControlTable(mode)

        ' This value toggle it a bit confusing.  It represents the value to use 
        ' for the enabled property as opposed to the controls current value.
        Dim value As Boolean
        ' Is disabled mode item selected?
        Dim parentGroupBox As GroupBox = CType(View.ControlTable(modeCtrl.Parent.Name), GroupBox)

        If GetSelectedIndex(mode) = 0 Then 'Disabled
            ' Disabled
            value = False
        Else
            value = True
        End If

        For Each ctl As Control In parentGroupBox.Controls
            Select Case ctl.Name
                Case "Mode", "PrimaryMode", "SecondaryMode"
                Case Else
                    SetEnabled(ctl.Name, value)
            End Select
        Next

        ' ViewActive is held False during the adjustments below and set to True afterward,
        ' whatever it was on entry.
        ViewActive = False

        If DirectCast(View, Control).Name = "FieldOCView" Then
            Const activeDelayIndex As Integer = 0
            ' This section overrides what the loop set. When PrimaryMode is above index 0, timing
            ' index 0 enables PrimaryActDelay and disables PrimaryTimeDial, and any other timing
            ' index does the reverse. For example, PrimaryMode 1 with PrimaryTimingMode 1 leaves
            ' PrimaryActDelay disabled and PrimaryTimeDial enabled.
            If GetSelectedIndex("PrimaryMode") > 0 Then
                'Time Delay is selected
                If GetSelectedIndex("PrimaryTimingMode") = activeDelayIndex Then
                    value = True
                    SetEnabled("PrimaryActDelay", value)
                    SetEnabled("PrimaryTimeDial", Not value)
                Else
                    value = False
                    SetEnabled("PrimaryActDelay", value)
                    SetEnabled("PrimaryTimeDial", Not value)
                End If
            End If
            ' The secondary pair follows the same rule and is checked on every call, whichever
            ' selector changed.
            If GetSelectedIndex("SecondaryMode") > 0 Then
                'Time Delay is selected
                If GetSelectedIndex("SecondaryTimingMode") = activeDelayIndex Then
                    value = True
                    SetEnabled("SecondaryActDelay", value)
                    SetEnabled("SecondaryTimeDial", Not value)
                Else
                    value = False
                    SetEnabled("SecondaryActDelay", value)
                    SetEnabled("SecondaryTimeDial", Not value)
                End If
            End If
        End If

        ViewActive = True
    End Sub

    ''' <summary>
    ''' Registers the controls with no unit label, a three-decimal "0.000" format and the caller's
    ''' conversion delegate.
    ''' </summary>
    Protected Sub AddPUDisplayUnit(controlNames As String(), conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate)
        AddSpecialDisplayUnit(controlNames, String.Empty, conversionMethod, "0.000", False)
    End Sub

    Protected Sub LaunchPoleRatioCalculator(ByVal valueControlName As String)
        Dim c As New PoleRatioController()
        Dim v = View
        Dim title As String = MLString.ml_string(2054, "Pole Ratio Calculator")
        ' The cast selects the six-parameter Initialize declared here. The result is written only
        ' on OK, in fixed-point format with the culture's default decimal digits.
        DirectCast(c, AppController).Initialize(App, "", title, False, "PoleRatioCalculator", "PoleRatioController")

        DirectCast(c.View, Form).ShowDialog(View)
        If c.DialogResult = DialogResult.OK Then
            View.ControlTable(valueControlName).Text = String.Format("{0:F}", c.PoleRatio)
        End If
    End Sub

    ''' <summary>
    ''' Because _params is ByRef, the caller's variable is replaced with the dialog's Params only on
    ''' OK and keeps its value otherwise. The Finally block destroys the controller and disposes the
    ''' form even if ShowDialog throws.
    ''' </summary>
    Protected Sub LaunchPIDCalculator(ByRef _params As PidParams)
        Dim c As New PidCalcController()
        c.Params = _params
        Dim v = View
        Dim title As String = MLString.ml_string(4684, "PID Calculator")
        c.Initialize(App, "", title, False, "PidCalcView", "PidCalcController")

        Dim calcForm As Form = c.View
        Try
            calcForm.ShowDialog(View)
            If c.DialogResult = DialogResult.OK Then
                _params = c.Params
            End If
        Finally
            c.Destroy()
            calcForm.Dispose()
        End Try
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean

        ' A ThresholdDisplayMode of "1" selects per-unit and returns True; any other string
        ' selects primary units and returns False. The unit format is set on the control in both
        ' cases.
        Dim th_disp As String = App.GetSettingValue("ThresholdDisplayMode")
        If th_disp = "1" Then ' PU
            ctl.UnitFormat = PerUnitFormat
            Return True
        Else ' Primary
            ctl.UnitFormat = PrimaryUnitFormat
            Return False
        End If

    End Function

End Class
