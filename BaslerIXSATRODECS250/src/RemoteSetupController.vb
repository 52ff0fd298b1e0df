Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class RemoteSetupController
    Inherits BaseSettingsController

    Private Sub RemoteSetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Bindings are added only for enable check boxes present on the view. The CEM address
        ' and outputs, or the AEM address, follow their check box's Checked state.
        If AutoGenView.ControlTable.ContainsKey("CemEnable") Then
            AddDataBinding(New String() {"CemJ1939Addr", "CemOutputs"}, "Enabled", AutoGenView.ControlTable("CemEnable"), "Checked")
        End If
        If AutoGenView.ControlTable.ContainsKey("AemEnable") Then
            AddDataBinding(New String() {"AemJ1939Addr"}, "Enabled", AutoGenView.ControlTable("AemEnable"), "Checked")
        End If
    End Sub

End Class
