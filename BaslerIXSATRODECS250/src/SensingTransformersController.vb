' Relabels the sensing transformer screen for the unit's operating group each time its controls
' are updated. The PT and CT titles and the voltage combo box description read as generator or
' motor according to Decs250.OperatingGroup; any other group leaves the labels as they were.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

''' -----------------------------------------------------------------------------
''' <summary>
''' Screen controller for the sensing transformers screen
''' </summary>
Public Class SensingTransformersController
    Inherits AppController

    Private Sub SensingTransformersController_ControlsUpdated() Handles MyBase.ControlsUpdated
        Select Case Decs250.OperatingGroup
            Case DECS_250_Base.IDECS_250.OperatingGroupMode.Generator
                AutoGenView.ControlTable.Item("STGenPt").Text = ml_string(6640, "Generator PT")
                AutoGenView.ControlTable.Item("STGenCt").Text = ml_string(6641, "Generator CT")
                ' The cast to BaslerComboBoxAndLabel is needed to reach Description, which the
                ' plain control table entry doesn't expose.
                CType(AutoGenView.ControlTable.Item("STConfigVoltage"), BaslerComboBoxAndLabel).Description = ml_string(145, "Generator Voltage")
            Case DECS_250_Base.IDECS_250.OperatingGroupMode.Motor
                AutoGenView.ControlTable.Item("STGenPt").Text = ml_string(8709, "Motor PT")
                AutoGenView.ControlTable.Item("STGenCt").Text = ml_string(8708, "Motor CT")
                CType(AutoGenView.ControlTable.Item("STConfigVoltage"), BaslerComboBoxAndLabel).Description = ml_string(8704, "Motor Voltage")
        End Select
    End Sub

End Class
