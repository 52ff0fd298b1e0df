' Recomputes the read-only motor record length whenever the Interval selection changes.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Public Class MotorRecordController
    Inherits BaseSettingsController

    Private Sub MotorRecordController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Interval", AddressOf CalculateMotorRecordLength)
    End Sub

    Private Sub CalculateMotorRecordLength()

        Dim e As BaslerComboBoxAndLabel = View.ControlTable("Interval")
        Dim f As BaslerTextBoxAndLabel = View.ControlTable("RecordLength")

        ' The length is interval × 6 / 60, shown with no decimals, so an interval of 20 gives 120
        ' / 60 = 2. A non-numeric item makes CInt throw.
        Dim value As Double = CInt(e.SelectedItem.ToString()) * 6
        value /= 60

        f.Text = Format(value, "##0")


    End Sub


End Class
