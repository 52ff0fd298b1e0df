' Keeps the prealarm settings view consistent each time its controls update. It first re-validates
' the two battery voltage thresholds. It then enables or disables individual prealarm controls by
' feature: ECU support, DTC support, the fuel-level input function, load sharing, and whether the
' CEM and AEM are enabled.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports System.ComponentModel

Public Class PrealarmSettingsController
    Inherits AppController
    Private _cem As ICEM
    Private _aem As IAEM

#Region "Enums"
    ''' <summary>
    ''' Battery Threshold Ranges
    ''' </summary>
    Private Enum BatteryVoltageRanges
        _12V
        _24V
    End Enum
    Private Enum UnitsDisplayUnits
        English
        Metric
    End Enum

    Private Enum LowCoolTempRanges
        F
        C
    End Enum
#End Region

#Region "Initialize"
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' The application object is cast to both IAEM and ICEM before base initialization, so the
        ' AEM and CEM checks can use them when controls update; a failed cast throws here.
        _aem = CType(app, IAEM)
        _cem = CType(app, ICEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Validation"
    ''' <summary>
    ''' Force validation of control that is set on a Unitized value and has zero value by default
    ''' </summary>
    ''' <param name="ctlName">Control Name</param>
    ''' <remarks></remarks>
    Private Sub ValidateControl(ctlName As String)
        ' Runs the box's own validation with a fresh CancelEventArgs. If validation cancels, the
        ' error message is shown and focus moves to the box, so an out-of-range default is flagged
        ' as soon as the view updates.
        Dim tbn As NumericTextBoxAndLabel = CType(AutoGenView.ControlTable(ctlName), NumericTextBoxAndLabel)
        Dim cea As New CancelEventArgs
        tbn.ValidateData(cea)
        If cea.Cancel Then
            ShowErrorTypeMessage(tbn)
            tbn.Control.Select()
        End If
    End Sub
#End Region

#Region "Check Support"
    Private Sub CheckEcuSupport()
        SetEnabled(New String() {"PreAlarmEcuComsFail", "PreAlarm2LoCoolLvl"}, Iem2020.EcuSupport())
    End Sub

    Private Sub CheckDtcSupport()
        SetEnabled("PreAlarmActiveDTC", Iem2020.DtcSupport())
    End Sub

    Private Sub CheckFuelLevelFunction()
        Dim isFuelLvlFuncTion As Boolean = Iem2020.FuelLevelFunction() = IIEM2020.FuelLevelFunctions.Fuel_Level
        SetEnabled(New String() {"HiFuelLvl", "LoFuelLvl"}, isFuelLvlFuncTion)
    End Sub

    Private Sub CheckLoadSharing()
        SetEnabled("PreAlarm3", Iem2020.LoadSharingEnabled())
    End Sub

    Private Sub CheckCem()
        SetEnabled("CemComsFail", _cem.CemEnabled())
    End Sub

    Private Sub CheckAem()
        SetEnabled("AemComsFail", _aem.AemEnabled())
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub PrealarmSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ValidateControl("LoBattVoltThreshold")
        ValidateControl("WeakBattVoltThreshold")
        CheckEcuSupport()
        CheckDtcSupport()
        CheckFuelLevelFunction()
        CheckLoadSharing()
        CheckCem()
        CheckAem()
    End Sub
#End Region

End Class
