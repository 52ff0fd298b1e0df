' Adjusts the engine meter screen. ECU-reported coolant and DEF tank level fields are disabled
' when ECU support is off, and after each update the oil pressure reading is shown with the
' regional decimal separator.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports System.Windows.Forms

Public Class MeterEngineController
    Inherits AppMeterController

    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ctl As Control)
        ' Controls may carry a ui prefix, so uiEcuCoolantLevel and EcuCoolantLevel both reach the
        ' same case.
        Dim name As String = If(ctl.Name.StartsWith("ui"), ctl.Name.Substring(2), ctl.Name)
        Select Case name
            Case "EcuCoolantLevel", "DefTank1Level", "DefTank2Level"
                'If ECU "supports" coolant level, def level 1 ored def level 2, then enable these fields otherwise set them disabled.
                If DGC2020.EcuSupport Then
                    ' With ECU support, the base rules still decide, so a field can stay disabled
                    ' for other reasons.
                    MyBase.SetCtlEnabledState_Handler(ctl)
                Else
                    ctl.Enabled = False
                End If
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Private Sub MeterSummaryController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated


        Dim ctl As BaslerMeterValue
        Dim separator As String

        'EngOilPressure, EcuDataOilPres
        ctl = CType(View.ControlTable("uiEngOilPressure"), BaslerMeterValue)
        separator = FormatUtils.GetRegionalDecimalSeparator()
        ' Replaces each period in the displayed value, for example 42.5 becomes 42,5 when the
        ' region uses a comma.
        If separator <> "." Then
            ctl.Value = ctl.Value.Replace(".", separator)
        End If

    End Sub

End Class
