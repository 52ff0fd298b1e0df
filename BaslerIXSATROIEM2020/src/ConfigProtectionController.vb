''' <summary>
''' Keeps the unit suffix on four threshold fields in step with the chosen setup parameter. A rule
''' for the setup-parameter combo box calls CheckPressureUnits, which maps the selected index to a
''' unit string and then rewrites every threshold label. The unit depends on the application's
''' English or metric mode and, for pressure, on the device's metric pressure setting.
''' </summary>
Public Class ConfigProtectionController
    Inherits AppController

    Private _thresholdControls As String() = New String() {"ElementThreshold1UnderThreshold", "ElementThreshold1OverThreshold", "ElementThreshold2UnderThreshold", "ElementThreshold2OverThreshold"}
    Private _setupParameterControl As String = "ElementSetupParameter"

    Private Sub ConfigProtectionController_AutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded
        Me.AddRule(_setupParameterControl, AddressOf CheckPressureUnits)
    End Sub

    Protected Sub CheckPressureUnits()
        ' Get threshold unit based on setup parameter
        Dim setupParameterComboBox As CustomControls.BaslerComboBoxAndLabel = CType(Me.View.ControlTable(_setupParameterControl), CustomControls.BaslerComboBoxAndLabel)

        ' The selected index alone picks the unit. For example, index 30 in metric mode gives
        ' "L/hour", while an index in no case list (such as 2) gives no unit.
        Dim key As Integer = setupParameterComboBox.SelectedIndex
        Dim unitText As String
        Select Case key
            Case 25
                If Me.App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then
                    unitText = "gal"
                Else
                    unitText = "L"
                End If
            Case 30
                If Me.App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then
                    unitText = "gal/hour"
                Else
                    unitText = "L/hour"
                End If
            Case 1, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 26, 27, 28, 32, 33
                If Me.App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then
                    unitText = "°F"
                Else
                    unitText = "°C"
                End If
            ' For pressure, English mode always shows psi. In metric mode, bar takes priority when
            ' the device uses bar; otherwise index 24 shows MPa and the rest show kPa.
            Case 0, 23, 24, 29, 31
                If Me.App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then
                    unitText = "psi"
                ElseIf Iem2020.PressureUnits = IIEM2020.MetricPressureUnits.Bar Then
                    unitText = "bar"
                ElseIf setupParameterComboBox.SelectedIndex = 24 Then
                    unitText = "MPa"
                Else
                    unitText = "kPa"
                End If

            Case Else
                unitText = String.Empty

        End Select

        ' Each label is rebuilt from the translated base text, so an earlier unit is replaced
        ' rather than appended again. For example, metric index 0 with bar yields "Threshold
        ' (bar)".
        For Each control As String In _thresholdControls
            Dim numericTextboxLabeled As CustomControls.NumericTextBoxAndLabel = CType(Me.View.ControlTable.Item(control), CustomControls.NumericTextBoxAndLabel)
            numericTextboxLabeled.Description = ml_string(1851, "Threshold")
            If unitText <> String.Empty Then
                numericTextboxLabeled.Description += " (" + unitText + ")"
            End If
        Next


    End Sub

End Class
