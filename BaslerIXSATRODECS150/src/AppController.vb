' Base controller for settings views that keeps the application cast to IDECS_150, enables or
' disables a group box's controls when a mode selector changes, opens a modal PID calculator that
' can update parameters, and picks per-unit or primary unit labels from a stored setting. All
' parameterless mode handlers route to ModeChanged(String), which also sets which timing control
' is usable on FieldOCView.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Public MustInherit Class AppController
    Inherits BaseSettingsController

#Region "Constants"

    ''' <summary>
    ''' Localized unit labels fetched through MLString with English fallback text; PrimaryUnitFormat
    ''' keeps a {0} placeholder for a unit name.
    ''' </summary>
    Protected PercentOfRatedFormat As String = MLString.ml_string(4951, "% of rated")
    Protected PrimaryUnitFormat As String = MLString.ml_string(4952, "Primary {0}")
    Protected PerUnitFormat As String = MLString.ml_string(4953, "Per Unit")

#End Region

#Region "Enums"

    ''' <summary>
    ''' Values equal the selected combo indices, so ModeChanged compares GetSelectedIndex results
    ''' directly against them.
    ''' </summary>
    Public Enum TimingMode
        Definite = 0
        Inverse = 1
    End Enum

    Public Enum ProtectionStatus
        Disabled = 0
        Enabled = 1
    End Enum

#End Region

#Region "Fields"

    Private _decs150 As IDECS_150

    Friend Property Decs150() As IDECS_150
        Get
            Return _decs150
        End Get
        Set(ByVal value As IDECS_150)
            _decs150 = value
        End Set
    End Property

#End Region

    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String,
                                    ByVal usesSettingGroups As Boolean, ByVal viewName As String, ByVal controllerName As String)
        ' Assigned before the base Initialize runs, so anything reached during that call already
        ' sees Decs150; CType throws if app does not implement IDECS_150.
        Decs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
    End Sub

#Region "Mode Changed Methods"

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

    Protected Sub ModeChanged(ByVal mode As String)
        ' The group box is found through the mode selector's parent, looked up by name in
        ' ControlTable.
        Dim groupBox As GroupBox = CType(View.ControlTable(CType(View.ControlTable(mode), Control).Parent.Name), GroupBox)
        Dim active As Boolean

        ' Index 0 turns the group's other controls off and any other selection turns them on; the
        ' mode selectors themselves are never toggled.
        If GetSelectedIndex(mode) = 0 Then
            active = False
        Else
            active = True
        End If

        For Each Control As Control In groupBox.Controls
            Select Case Control.Name
                Case "Mode", "PrimaryMode", "SecondaryMode"
                    ' Do nothing.
                Case Else
                    SetEnabled(Control.Name, active)
            End Select
        Next

        ViewActive = False
        If View.Name = "FieldOCView" Then
            If GetSelectedIndex("PrimaryMode") > 0 Then
                Dim timingInverse As Integer
                ' Runs only when the primary mode index is above 0: definite timing (index 0)
                ' enables PrimaryActDelay and disables PrimaryTimeDial, while index 1 does the
                ' reverse.
                If GetSelectedIndex("PrimaryTimingMode") = TimingMode.Definite Then
                    timingInverse = TimingMode.Inverse
                Else
                    timingInverse = TimingMode.Definite
                End If
                active = (timingInverse <> TimingMode.Definite)
                SetEnabled("PrimaryActDelay", active)
                SetEnabled("PrimaryTimeDial", Not active)
            End If

            ' Same rule for the secondary element: definite timing enables SecondaryActDelay, and
            ' inverse enables SecondaryTimeDial.
            If GetSelectedIndex("SecondaryMode") > 0 Then
                Dim timingInverse As Integer
                If GetSelectedIndex("SecondaryTimingMode") = TimingMode.Definite Then
                    timingInverse = TimingMode.Inverse
                Else
                    timingInverse = TimingMode.Definite
                End If
                active = (timingInverse <> TimingMode.Definite)
                SetEnabled("SecondaryActDelay", active)
                SetEnabled("SecondaryTimeDial", Not active)
            End If
        End If
        ViewActive = True
    End Sub

#End Region

#Region "PID Calculator Launcher"

    ''' <summary>
    ''' Params is passed ByRef and is replaced only when the modal dialog closes with OK; any other
    ''' result leaves the caller's value unchanged.
    ''' </summary>
    Protected Sub LaunchPIDCalculator(ByRef _params As PidParams)
        Dim pidCalc As New PidCalcController()
        pidCalc.Params = _params
        Dim viewText As String = MLString.ml_string(4963, "PID Calculator")
        pidCalc.Initialize(App, "", viewText, False, "PidCalcView", "PidCalcController")
        CType(pidCalc.View, Form).ShowDialog(View)
        If pidCalc.DialogResult = System.Windows.Forms.DialogResult.OK Then
            _params = pidCalc.Params
        End If
    End Sub

#End Region

#Region "Special Display Units"

    Protected Sub AddPUDisplayUnit(ByVal controlNames() As String, ByVal conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate)
        ' Registers the controls with an empty unit string and three-decimal formatting, so 1.2
        ' shows as 1.200.
        AddSpecialDisplayUnit(controlNames, String.Empty, conversionMethod, "0.000", False)
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        ' Only the stored value "1" selects per-unit display and returns True; any other value
        ' shows primary units and returns False.
        If App.GetSettingValue("ThresholdDisplayMode") = "1" Then
            ctl.UnitFormat = PerUnitFormat
            Return True
        Else
            ctl.UnitFormat = PrimaryUnitFormat
            Return False
        End If
    End Function

#End Region

End Class
