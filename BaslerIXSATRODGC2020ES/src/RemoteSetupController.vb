' Adapts the base settings screen for remote setup. Once the generated controls exist, it ties the
' Enabled state of the CEM and AEM address and output controls to their enable checkboxes. It also
' supplies the style-based disabled check and the message shown in that case.
Imports Basler.IXSATRO.MainLibrary


Public Class RemoteSetupController
    Inherits BaseSettingsController

    Private Sub RemoteSetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Data bindings for CEM. 
        ' The CEM checkbox determines if the CEM J1939 address or outputs are enabled.
        If AutoGenView.ControlTable.ContainsKey("CemEnable") Then
            ' Skipped when the checkbox is not in the generated view, so a view without that
            ' control is never looked up.
            AddDataBinding(New String() {"CemJ1939Addr",
                                         "CemOutputs"},
                           "Enabled",
                           AutoGenView.ControlTable("CemEnable"),
                           "Checked")
        End If

        ' Data bindings for AEM. 
        If AutoGenView.ControlTable.ContainsKey("AemEnable") Then
            AddDataBinding(New String() {"AemJ1939Addr"},
                           "Enabled",
                           AutoGenView.ControlTable("AemEnable"),
                           "Checked")
        End If

    End Sub

    ''' <summary>
    ''' The result comes straight from the application's style-based check for the RemoteSetup
    ''' function.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.RemoteSetup)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg = MLString.ml_string(5196, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub

End Class
