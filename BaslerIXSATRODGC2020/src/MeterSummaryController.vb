' Sets which meters show on the summary screen and how some of them are formatted. Option Compare
' Text makes the name matches in Select Case and the "=" test on "GenPf" ignore case. Generator
' and bus connection settings hide meters for phases the wiring doesn't provide, and anything not
' hidden falls through to the base class. Power factor and oil pressure readings are adjusted to
' the regional decimal separator.
Option Compare Text
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities


Public Class MeterSummaryController
    Inherits AppMeterController

#Region "Control States"

    ''' <summary>
    ''' The generator and bus checks run one after the other, and the first Hidden result returns at
    ''' once. A name not hidden by either check gets the base class's state.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As Control) As BaseMeterController.ControlStateEnum
        Dim name As String = If(ctl.Name.StartsWith("ui"), ctl.Name.Substring(2), ctl.Name)
        'Get the voltages according to the generator configuration
        Select Case DGC2020.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
            Case IDGC2020.GeneratorConnectionModes._1PhaseAB
                Select Case name
                    Case "GenVoltsBc", "GenVoltsCa", "GenVoltsCn", "GenAmpsC", "GenKwC", "GenKvaC", "GenKvarC" : Return BaseMeterController.ControlStateEnum.Hidden
                End Select

            Case IDGC2020.GeneratorConnectionModes._1PhaseAC
                Select Case name
                    Case "GenVoltsAb", "GenVoltsBc", "GenVoltsBn", "GenAmpsB", "GenKwB", "GenKvaB", "GenKvarB" : Return BaseMeterController.ControlStateEnum.Hidden
                End Select

            ' On a delta connection, the line-to-neutral voltages stay visible only when a
            ' grounded delta input is assigned.
            Case IDGC2020.GeneratorConnectionModes.Delta
                Select Case name
                    Case "GenVoltsAn", "GenVoltsBn", "GenVoltsCn"
                        If DGC2020.GroundedDeltaInput = IDGC2020.InputModes.None Then Return BaseMeterController.ControlStateEnum.Hidden
                End Select
        End Select

        'Get the voltages according to the Bus configuration
        Select Case DGC2020.BusConnection(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
            Case IDGC2020.BusConnectionModes._1PhaseAB
                ' Below a value of 18, all three bus line voltages are hidden. At 18 or above,
                ' only Bc and Ca are hidden, so Ab stays visible.
                If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection).CCValue < 18 Then
                    Select Case name
                        Case "BusVoltsAb", "BusVoltsBc", "BusVoltsCa" : Return BaseMeterController.ControlStateEnum.Hidden
                    End Select
                Else
                    Select Case name
                        Case "BusVoltsBc", "BusVoltsCa" : Return BaseMeterController.ControlStateEnum.Hidden
                    End Select
                End If

            Case IDGC2020.BusConnectionModes._1PhaseAC
                Select Case name
                    Case "BusVoltsAb", "BusVoltsBc" : Return BaseMeterController.ControlStateEnum.Hidden
                End Select
        End Select

        'If still not handled, pass to base class
        Return MyBase.GetControlState(ctl)
    End Function

#End Region

#Region "OVERRIDES"

    ''' <summary>
    ''' The power factor value is passed through the separator conversion in place of the base
    ''' formatting. Every other meter uses the base formatting.
    ''' </summary>
    Protected Overrides Sub UpdateStringValue(ByVal meterControl As BaslerMeterValue, ByVal data As String)
        Dim controlName As String = meterControl.Name

        If controlName = "GenPf" Then
            meterControl.Value = FormatUtils.SetDecimalSeparator(data)
        Else
            MyBase.UpdateStringValue(meterControl, data)
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Runs after every controls update, so the oil pressure value is rewritten each time. When the
    ''' regional separator is already ".", the value is left as it is.
    ''' </summary>
    Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'Make sure Engine Oil is correct format 
        Dim oilPressureLabel As BaslerMeterValue = CType(View.ControlTable("uiEngOilPressure"), BaslerMeterValue)
        Dim nfiSeparator As String = FormatUtils.GetRegionalDecimalSeparator
        If nfiSeparator <> "." Then
            oilPressureLabel.Value = oilPressureLabel.Value.Replace(".", nfiSeparator)
        End If
    End Sub

#End Region

End Class
