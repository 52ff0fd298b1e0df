''' <summary>
''' Each time the base editor reports its controls updated, this copies the docked view's tab text
''' into the RTDCalGRP group caption. It then re-applies display units and range limits to the
''' twelve controls uiRTD1 through uiRTD12, based on the application's system units.
''' </summary>
Public Class RTDInputEditorController
    Inherits ScreenLibrary.BaseEditController

    ' Used to set the units to Celsius or Fahrenheit based on the system units
    Private Sub RTDInputEditorController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        View.ControlTable("RTDCalGRP").Text = CType(Me.View, WeifenLuo.WinFormsUI.Docking.DockContent).TabText
        SetTemperatureUnits()
    End Sub

    Private Sub SetTemperatureUnits()
        ' Unit code passed to both init calls: 0 for English, 1 for any other mode.
        Dim currentSystemUnits As Integer = 0
        If (Me.App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English) Then
            currentSystemUnits = 0
        Else
            currentSystemUnits = 1
        End If

        For i As Integer = 0 To 11
            Dim temperatureControl As CustomControls.NumericTextBoxAndLabel = _
                CType(Me.View.ControlTable.Item("uiRTD" & (i + 1).ToString), CustomControls.NumericTextBoxAndLabel)
            Me.InitDisplayUnit(temperatureControl, currentSystemUnits)
            Me.InitRangeAttribute(temperatureControl, currentSystemUnits)
        Next
    End Sub
End Class
