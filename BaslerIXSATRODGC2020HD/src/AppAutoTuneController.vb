' Customizes the shared auto-tune screen. It relabels the view's save button before base
' initialization runs, and adds the engine-running and stop-regulator binary points to the list
' the base controller monitors.
Imports Basler.IXSATRO.ScreenLibrary

Public Class AppAutoTuneController
    Inherits ScreenLibrary.AutoTuneController

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        CType(View, AutoTuneView).uiSavePIDSettings.Text = MLString.ml_string(18286, "Apply Gain Parameters")
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))
        ' Each name is resolved to an index through GetBPI and appended to the list passed in by
        ' the caller.
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_ENGINE_RUNNING"))
        binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_STOP_REGULATOR"))
    End Sub
End Class
