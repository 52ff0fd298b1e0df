' Shows the logic simulation legend and keeps its state in the user settings. The constructor
' paints the two swatches and sets the checkbox from the stored values. Load moves the window to
' the stored screen and position, and FormClosing saves the current ones. Toggling the checkbox
' saves the new flag right away.
Imports Basler.ConfigSettings.UserSettings
Imports Basler.Utilities

Public Class LogicSimulationLegend


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uiLogic0.BackColor = Color.FromArgb(Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.Logic0Color)
        uiLogic1.BackColor = Color.FromArgb(Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.Logic1Color)
        ' If this changes the checkbox from its designer default, CheckedChanged fires and writes
        ' the same value back to the settings, which has no effect.
        uiShowLegend.Checked = Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.ShowLegend

    End Sub

    Private Sub LogicSimulationLegend_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim locationDetails As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
        Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendScreenNumber = locationDetails.ScreenNum
        Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendPositionX = locationDetails.LocationX
        Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendPositionY = locationDetails.LocationY

    End Sub


    Private Sub LogicSimulationLegend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim locationDetails As New MonitorUtils.LocationDetails
        locationDetails.ScreenNum = Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendScreenNumber
        locationDetails.LocationX = Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendPositionX
        locationDetails.LocationY = Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.LegendPositionY
        ' A screen number of -1 means no location was saved yet, so the form keeps its default
        ' placement.
        If locationDetails.ScreenNum <> -1 Then
            MonitorUtils.SetScreenLocation(Me, locationDetails)
        End If

    End Sub


    Private Sub uiShowLegend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiShowLegend.CheckedChanged
        Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicSimulation.ShowLegend = uiShowLegend.Checked
    End Sub
End Class
